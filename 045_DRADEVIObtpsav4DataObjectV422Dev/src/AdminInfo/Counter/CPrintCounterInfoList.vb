' Keeps print counter entries in a typed list on CollectionBase and turns an enum member into the
' count stored for it. The members from the indexer to Contains pass straight through to the inner
' List. Copy and Equals work item by item through each entry's own Copy and Equals, and GetByType
' scans for the entry whose Type text equals the enum member's name.
Namespace AdminInfo.Counter
    ''' <summary>
    ''' Printカウンタ情報リスト
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV422.Device.AdminInfo.Counter")> _
    Public Class CPrintCounterInfoList
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' 列挙体：Printカウンタ種類
        ''' </summary>
        Public Enum ETotalPrintCounterType
            ''' <summary>Total B/W</summary>
            BwTotal = 0
            ''' <summary>Full Color Total</summary>
            FullColorTotal = 1
            ''' <summary>Bi-Color Total</summary>
            BiColorTotal = 2
            ''' <summary>B/W Large</summary>
            BwLarge = 3
            ''' <summary>Full Color Large</summary>
            FullColorLarge = 4
            ''' <summary>Bi-Color Large</summary>
            BiColorLarge = 5
        End Enum

        Public Sub New()
        End Sub
        ''' <summary>
        ''' インデクサー
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As Parameter.CPrintCounterInfo
            Get
                Return DirectCast(Me.List(index), Parameter.CPrintCounterInfo)
            End Get
            Set(ByVal Value As Parameter.CPrintCounterInfo)
                Me.List(index) = Value
            End Set
        End Property
        ''' <summary>
        ''' 追加
        ''' </summary>
        Public Function Add(ByVal value As Parameter.CPrintCounterInfo) As Integer
            Return (Me.List.Add(value))
        End Function
        ''' <summary>
        ''' インデックス
        ''' </summary>
        Public Function IndexOf(ByVal value As Parameter.CPrintCounterInfo) As Integer
            ' The inner list compares with Object.Equals, which CPrintCounterInfo does not
            ' override. IndexOf, Contains and Remove therefore find only the same instance, not
            ' another entry with equal Type and Count.
            Return (Me.List.IndexOf(value))
        End Function
        ''' <summary>
        ''' 挿入
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CPrintCounterInfo)
            Me.List.Insert(index, value)
        End Sub
        ''' <summary>
        ''' 削除
        ''' </summary>
        Public Sub Remove(ByVal value As Parameter.CPrintCounterInfo)
            Me.List.Remove(value)
        End Sub
        ''' <summary>
        ''' 存在確認
        ''' </summary>
        Public Function Contains(ByVal value As Parameter.CPrintCounterInfo) As Boolean
            Return (Me.List.Contains(value))
        End Function

        ''' <summary>
        ''' コピー
        ''' </summary>
        Public Function Copy() As CPrintCounterInfoList

            'インスタンス作成
            Dim objInfoList As New CPrintCounterInfoList

            For i As Integer = 0 To Me.Count - 1
                objInfoList.Add(Me(i).Copy)
            Next

            Return objInfoList
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPrintCounterInfoList) As Boolean
            If objInfo Is Nothing Then
                Return False
            ElseIf objInfo.Count <> Me.Count Then
                Return False
            Else
                ' Order matters: two lists holding the same entries in another order are unequal.
                ' Two empty lists are equal.
                For i As Integer = 0 To Me.Count - 1
                    If objInfo(i).Equals(Me(i)) = False Then Return False
                Next
            End If
            Return True
        End Function

        ''' <summary>
        ''' 指定された種類の枚数を返す
        ''' </summary>
        Public Function GetByType(ByVal _Type As ETotalPrintCounterType) As Long
            Dim strType As String = _Type.ToString

            For i As Integer = 0 To Me.Count - 1
                ' The first entry whose Type equals the name wins, compared ordinally and
                ' case-sensitively; for example, BiColorLarge looks for "BiColorLarge". Later
                ' duplicates are never read.
                If Me(i).Type.Equals(strType) = True Then
                    ' Count is text and is converted on demand; for example, "1500" gives 1500. An
                    ' empty or non-numeric Count makes Convert.ToInt64 throw FormatException.
                    Return Convert.ToInt64(Me(i).Count)
                End If
            Next

            ' -1 means no entry has that type, which callers can tell apart from a real count of
            ' 0.
            Return -1
        End Function
    End Class
End Namespace
