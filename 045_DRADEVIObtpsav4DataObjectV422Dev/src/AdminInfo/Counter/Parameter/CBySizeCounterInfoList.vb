' Keeps per-size counter entries in a typed list on CollectionBase and returns the count recorded
' for a paper size named by an enum member. The typed members forward to the inner List. Copy
' rebuilds the list from each entry's Copy, and Equals compares entries position by position.
' Unlike the other counter lists, GetByType matches on each entry's SizeCode rather than a Type
' field.
Namespace AdminInfo.Counter.Parameter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV422.Device.AdminInfo.Counter.Parameter")> _
    Public Class CBySizeCounterInfoList
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' 列挙体：サイズ別カウンタ種類
        ''' </summary>
        Public Enum EComSizeCode
            ''' <summary>A3</summary>
            A3 = 0
            ''' <summary>B4</summary>
            B4 = 1
            ''' <summary>A4</summary>
            A4 = 2
            ''' <summary>B5</summary>
            B5 = 3
            ''' <summary>A5</summary>
            A5 = 4
            ''' <summary>B6</summary>
            B6 = 5
            ''' <summary>A6</summary>
            A6 = 6
            ''' <summary>Fls1</summary>
            Fls1 = 7
            ''' <summary>Fls2</summary>
            Fls2 = 8
            ''' <summary>Fls3</summary>
            Fls3 = 9
            ''' <summary>Fls4</summary>
            Fls4 = 10
            ''' <summary>Fls5</summary>
            Fls5 = 11
            ''' <summary>Fls6</summary>
            Fls6 = 12
            ''' <summary>In11x17</summary>
            In11x17 = 13
            ''' <summary>In8_1_2x14</summary>
            In8_1_2x14 = 14
            ''' <summary>In8_1_2x11</summary>
            In8_1_2x11 = 15
            ''' <summary>In7_1_4x10_1_2</summary>
            In7_1_4x10_1_2 = 16
            ''' <summary>In5_1_2x8_1_2</summary>
            In5_1_2x8_1_2 = 17
            ''' <summary>JapanesePostCard</summary>
            JapanesePostCard = 18
            ''' <summary>Unknown</summary>
            Unknown = 19
        End Enum

        Public Sub New()
        End Sub

        ''' <summary>
        ''' インデクサー
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CBySizeCounterInfo
            Get
                Return DirectCast(Me.List(index), CBySizeCounterInfo)
            End Get
            Set(ByVal Value As CBySizeCounterInfo)
                Me.List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' 追加
        ''' </summary>
        Public Function Add(ByVal value As CBySizeCounterInfo) As Integer
            Return (Me.List.Add(value))
        End Function


        ''' <summary>
        ''' インデックス
        ''' </summary>
        Public Function IndexOf(ByVal value As CBySizeCounterInfo) As Integer
            ' The inner list compares with Object.Equals, which CBySizeCounterInfo does not
            ' override. IndexOf, Contains and Remove therefore find the same instance only, never
            ' an entry with merely equal fields.
            Return (Me.List.IndexOf(value))
        End Function

        ''' <summary>
        ''' 挿入
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CBySizeCounterInfo)
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 削除
        ''' </summary>
        Public Sub Remove(ByVal value As CBySizeCounterInfo)
            Me.List.Remove(value)
        End Sub


        ''' <summary>
        ''' 存在確認
        ''' </summary>
        Public Function Contains(ByVal value As CBySizeCounterInfo) As Boolean
            Return (Me.List.Contains(value))
        End Function

        ''' <summary>
        ''' コピー
        ''' </summary>
        Public Function Copy() As CBySizeCounterInfoList

            'インスタンス作成
            Dim objInfoList As New CBySizeCounterInfoList

            ' Each entry is duplicated with its own Copy, so the two lists share no entry objects;
            ' an empty list copies to an empty list.
            For i As Integer = 0 To Me.Count - 1
                objInfoList.Add(Me(i).Copy)
            Next

            Return objInfoList
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CBySizeCounterInfoList) As Boolean
            If objInfo Is Nothing Then
                Return False
            ElseIf objInfo.Count <> Me.Count Then
                Return False
            Else
                ' Both lists must hold equal entries at the same positions. The same entries in
                ' another order compare unequal.
                For i As Integer = 0 To Me.Count - 1
                    If objInfo(i).Equals(Me(i)) = False Then Return False
                Next
            End If
            Return True
        End Function

        ''' <summary>
        ''' 指定されたサイズの枚数を返す
        ''' </summary>
        Public Function GetByType(ByVal _Type As EComSizeCode) As Long
            Dim strType As String = _Type.ToString

            For i As Integer = 0 To Me.Count - 1
                ' Only SizeCode is tested. When several entries share a size code but differ in
                ' PaperType, the count of the first one in list order is returned and the rest are
                ' ignored.
                If Me(i).SizeCode.Equals(strType) = True Then
                    ' The text count is converted here; "250" gives 250. An empty or non-numeric
                    ' Count makes Convert.ToInt64 throw FormatException.
                    Return Convert.ToInt64(Me(i).Count)
                End If
            Next

            ' -1 marks a size with no entry, so it stays distinct from a recorded count of 0.
            Return -1
        End Function

    End Class
End Namespace
