' Holds the per-paper-size counter entries as a typed list over CollectionBase, together with the
' EComSizeCode names that identify standard sizes. The typed members wrap the base List with
' casts. Copy and Equals work entry by entry through CBySizeCounterInfo's Copy and Equals.
' GetByType turns a size code into its enum name and returns the count of the first entry whose
' SizeCode matches, without looking at PaperType.
Namespace AdminInfo.Counter.Parameter
    ''' <summary>
    ''' カウンタ情報リスト
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV322.Device.AdminInfo.Counter.Parameter")> _
    Public Class CBySizeCounterInfoList
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' 定型サイズ
        ''' </summary>
        Public Enum EComSizeCode
            ''' <summary>A3</summary>
            A3

            ''' <summary>B4</summary>
            B4

            ''' <summary>A4</summary>
            A4

            ''' <summary>B5</summary>
            B5

            ''' <summary>A5</summary>
            A5

            ''' <summary>B6</summary>
            B6

            ''' <summary>A6</summary>
            A6

            ''' <summary>FLS1</summary>
            Fls1

            ''' <summary>FLS2</summary>
            Fls2

            ''' <summary>FLS3</summary>
            Fls3

            ''' <summary>FLS4</summary>
            Fls4

            ''' <summary>FLS5</summary>
            Fls5

            ''' <summary>FLS6</summary>
            Fls6

            ''' <summary>11x17</summary>
            In11x17

            ''' <summary>8-1/2x14</summary>
            In8_1_2x14

            ''' <summary>8-1/2x11</summary>
            In8_1_2x11

            ''' <summary>7-1/4x10-1/2</summary>
            In7_1_4x10_1_2

            ''' <summary>5-1/2x8-1/2</summary>
            In5_1_2x8_1_2

            ''' <summary>日本はがき</summary>
            JapanesePostCard

            ''' <summary>不明サイズ</summary>
            Unknown
        End Enum

        ''' <summary>
        ''' インデクサ
        ''' </summary>
        ''' <param name="index">インデックス</param>
        ''' <value>インデックスが示す情報</value>
        ''' <returns>インデックスが示す情報</returns>
        Default Public Property Item(ByVal index As Integer) As CBySizeCounterInfo
            Get
                ' Casts from the untyped base list; an index outside 0 to Count-1 raises
                ' ArgumentOutOfRangeException.
                Return CType(MyBase.List.Item(index), CBySizeCounterInfo)
            End Get
            Set(ByVal Value As CBySizeCounterInfo)
                MyBase.List.Item(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' 追加
        ''' </summary>
        Public Function Add(ByVal value As CBySizeCounterInfo) As Integer
            ' Returns the new entry's zero-based position, which equals Count before the call.
            Return MyBase.List.Add(value)
        End Function

        ''' <summary>
        ''' インデックス取得
        ''' </summary>
        ''' <param name="value">対象オブジェクト</param>
        ''' <returns>インデックス</returns>
        Public Function IndexOf(ByVal value As CBySizeCounterInfo) As Integer
            ' The search uses Object.Equals, which CBySizeCounterInfo does not override, so only
            ' the very instance matches and a copy with equal fields returns -1.
            Return MyBase.List.IndexOf(value)
        End Function

        ''' <summary>
        ''' 挿入
        ''' </summary>
        ''' <param name="index">位置(index)に、</param>
        ''' <param name="value">オブジェクト(value)を挿入する</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CBySizeCounterInfo)
            MyBase.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' オブジェクト削除
        ''' </summary>
        ''' <param name="value">対象オブジェクト</param>
        Public Sub Remove(ByVal value As CBySizeCounterInfo)
            MyBase.List.Remove(value)
        End Sub

        ''' <summary>
        ''' オブジェクト存在チェック
        ''' </summary>
        ''' <param name="value">対象オブジェクト</param>
        ''' <returns>存在チェック結果</returns>
        Public Function Contains(ByVal value As CBySizeCounterInfo) As Boolean
            ' Uses the same instance test as IndexOf, so the field-by-field Equals of the entries
            ' is not applied here.
            Return MyBase.List.Contains(value)
        End Function

        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns>コピーオブジェクト</returns>
        Public Function Copy() As CBySizeCounterInfoList
            Dim Tmp As New CBySizeCounterInfoList
            For Idx As Integer = 0 To Me.Count - 1
                ' Each entry's Copy builds a new object, so the copy and the source share no
                ' entries.
                Tmp.Add(Me.Item(Idx).Copy)
            Next
            Return Tmp
        End Function
        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True:成功  False:失敗</returns>
        Public Overloads Function Equals(ByVal objInfo As CBySizeCounterInfoList) As Boolean
            Dim Ret As Boolean = False
            If objInfo Is Nothing Then Return Ret
            ' A Nothing argument or a different entry count returns False without any entry being
            ' compared.
            If objInfo.Count <> Count Then Return Ret
            For Idx As Integer = 0 To Count - 1
                ' Entries are paired by position, so the same entries in another order compare
                ' unequal.
                If Not objInfo.Item(Idx).Equals(Me.Item(Idx)) Then Return False
            Next
            Return True
        End Function


        ''' <summary>
        ''' 種別に応じたカウンタを返す
        ''' </summary>
        ''' <param name="_Type">種別</param>
        ''' <returns>カウンタ値</returns>
        Public Function GetByType(ByVal _Type As EComSizeCode) As Long
            ' EComSizeCode.In8_1_2x11 becomes "In8_1_2x11", and the stored SizeCode must use the
            ' same spelling and case to match.
            Dim TypeStr As String = _Type.ToString()
            For Idx As Integer = 0 To Me.Count - 1
                ' The first entry with this SizeCode wins even when several paper types share it;
                ' for example, entries (A4, "10") and then (A4, "5") return 10.
                If Me.Item(Idx).SizeCode.Equals(TypeStr) Then
                    ' Count is parsed as Int64, so an empty or non-numeric Count throws
                    ' FormatException.
                    Return Convert.ToInt64(Me.Item(Idx).Count)
                End If
            Next
            ' -1 signals that no entry has this size code.
            Return -1
        End Function
    End Class
End Namespace
