' A typed CollectionBase list of print-counter entries, with an element-wise Copy and a
' position-by-position Equals like the other counter lists. GetByType adds a lookup by counter
' name: it turns an ETotalPrintCounterType member into its name and scans the list from the start.
' It returns the Count of the first entry whose Type string equals that name, parsed as a 64-bit
' integer. If no entry matches, it returns -1.
Namespace AdminInfo.Counter
    ''' <summary>
    ''' プリントカウンタ情報リスト
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.AdminInfo.Counter")> _
    Public Class CPrintCounterInfoList
        Inherits System.Collections.CollectionBase


        ''' <summary>
        ''' 指定されたインデックスを持つ要素を取得する
        ''' </summary>
        ''' <param name="index">取得する要素のインデックス</param>
        ''' <value>取得または設定したい値</value>
        ''' <returns>取得した値</returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As Parameter.CPrintCounterInfo
            Get
                Return DirectCast(List(index), Parameter.CPrintCounterInfo)
            End Get
            Set(ByVal value As Parameter.CPrintCounterInfo)
                List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' 末尾に要素を追加する
        ''' </summary>
        ''' <param name="value">追加する値</param>
        ''' <returns>追加されたインデックス</returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As Parameter.CPrintCounterInfo) As Integer
            ' The returned value is the new element's index; a Nothing value is rejected by
            ' CollectionBase with ArgumentNullException.
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' 要素の位置を返す
        ''' </summary>
        ''' <param name="value">位置を調べる要素</param>
        ''' <returns>見つかったインデックス。見つからなかった場合は-1を返す</returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As Parameter.CPrintCounterInfo) As Integer
            Return (List.IndexOf(value))
        End Function

        ''' <summary>
        ''' 要素を挿入する
        ''' </summary>
        ''' <param name="index">挿入される位置</param>
        ''' <param name="value">挿入する値</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CPrintCounterInfo)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 指定された要素を削除する
        ''' </summary>
        ''' <param name="value">削除する要素</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As Parameter.CPrintCounterInfo)
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' 指定された値を持つ要素が含まれるか調べる
        ''' </summary>
        ''' <param name="value">調べる値</param>
        ''' <returns>値が見つかればTrue、見つからなければFalse</returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As Parameter.CPrintCounterInfo) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPrintCounterInfoList
            Dim objResult As New CPrintCounterInfoList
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
        Public Function Equals(ByVal objInfo As CPrintCounterInfoList) As Boolean
            ' Order-sensitive: elements are paired by index, and the other list's element has its
            ' Equals called, which reads every field of Me(i).
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False

            Dim i As Integer
            For i = 0 To Me.Count - 1
                If Not objInfo(i).Equals(Me(i)) Then Return False
            Next
            Return True
        End Function


        ''' <summary>
        ''' The match is ordinal and case-sensitive against the enum name: with an entry whose Type
        ''' is "BwTotal" and Count is "1520", GetByType(BwTotal) returns 1520. Convert.ToInt64
        ''' throws FormatException for an empty or non-numeric Count and OverflowException for a
        ''' value beyond Int64, while a Count of Nothing gives 0. A stored Count of "-1" cannot be
        ''' told apart from the not-found result.
        ''' </summary>
        Public Function GetByType(ByVal _Type As ETotalPrintCounterType) As Long
            Dim strType As String = CType(_Type, ETotalPrintCounterType).ToString
            Dim i As Integer
            For i = 0 To Me.Count - 1
                If Me(i).Type.Equals(strType) = True Then
                    Return Convert.ToInt64(Me(i).Count)
                End If
            Next
            Return -1
        End Function

        ''' <summary>
        ''' GetByType looks entries up by member name, not by number. Renaming a member changes
        ''' which Type string it finds, while renumbering changes nothing there. A value outside the
        ''' members, such as 9, becomes the text "9".
        ''' </summary>
        Public Enum ETotalPrintCounterType
            BwTotal = 0
            FullColorTotal = 1
            BiColorTotal = 2
            Total = 3

            BwLarge = 4
            FullColorLarge = 5
            BiColorLarge = 6
        End Enum

    End Class

End Namespace
