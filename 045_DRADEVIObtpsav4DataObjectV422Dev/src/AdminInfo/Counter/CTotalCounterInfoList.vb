' Keeps total counter entries in a typed list on CollectionBase, with typed members that forward
' to the inner List. Copy and Equals go item by item through the entries' own Copy and Equals.
' GetByType turns an ETotalCounterType2 member into the count of the first entry whose Type text
' is that member's name.
Namespace AdminInfo.Counter
    ''' <summary>
    ''' Totalカウンタ情報リスト
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV422.Device.AdminInfo.Counter")> _
    Public Class CTotalCounterInfoList
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' 列挙体：Totalカウンタ種類
        ''' </summary>
        Public Enum ETotalCounterType2
            ''' <summary>Total</summary>
            Total = 0
            ''' <summary>Duplex Total</summary>
            DuplexTotal = 1
            ''' <summary>Document</summary>
            Document = 2
            ''' <summary>Paper</summary>
            Paper = 3
            ''' <summary>Total Large</summary>
            TotalLarge = 4
        End Enum

        Public Sub New()
        End Sub
        ''' <summary>
        ''' インデクサー
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As Parameter.CTotalCounterInfo
            Get
                Return DirectCast(Me.List(index), Parameter.CTotalCounterInfo)
            End Get
            Set(ByVal Value As Parameter.CTotalCounterInfo)
                Me.List(index) = Value
            End Set
        End Property
        ''' <summary>
        ''' 追加
        ''' </summary>
        Public Function Add(ByVal value As Parameter.CTotalCounterInfo) As Integer
            Return (Me.List.Add(value))
        End Function
        ''' <summary>
        ''' インデックス
        ''' </summary>
        Public Function IndexOf(ByVal value As Parameter.CTotalCounterInfo) As Integer
            ' The inner list finds items with Object.Equals, which CTotalCounterInfo does not
            ' override. IndexOf, Contains and Remove therefore match only the very instance passed
            ' in.
            Return (Me.List.IndexOf(value))
        End Function
        ''' <summary>
        ''' 挿入
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CTotalCounterInfo)
            Me.List.Insert(index, value)
        End Sub
        ''' <summary>
        ''' 削除
        ''' </summary>
        Public Sub Remove(ByVal value As Parameter.CTotalCounterInfo)
            Me.List.Remove(value)
        End Sub
        ''' <summary>
        ''' 存在確認
        ''' </summary>
        Public Function Contains(ByVal value As Parameter.CTotalCounterInfo) As Boolean
            Return (Me.List.Contains(value))
        End Function

        ''' <summary>
        ''' コピー
        ''' </summary>
        Public Function Copy() As CTotalCounterInfoList

            'インスタンス作成
            Dim objInfoList As New CTotalCounterInfoList

            ' The result holds fresh CTotalCounterInfo objects in the same order, so later edits
            ' to either list's entries stay separate.
            For i As Integer = 0 To Me.Count - 1
                objInfoList.Add(Me(i).Copy)
            Next

            Return objInfoList
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTotalCounterInfoList) As Boolean
            If objInfo Is Nothing Then
                Return False
            ElseIf objInfo.Count <> Me.Count Then
                Return False
            Else
                ' The comparison is positional, so the same entries in another order make the
                ' lists unequal.
                For i As Integer = 0 To Me.Count - 1
                    If objInfo(i).Equals(Me(i)) = False Then Return False
                Next
            End If
            Return True
        End Function

        ''' <summary>
        ''' 指定された種類の枚数を返す
        ''' </summary>
        Public Function GetByType(ByVal _Type As ETotalCounterType2) As Long
            Dim strType As String = _Type.ToString

            For i As Integer = 0 To Me.Count - 1
                ' Comparison is ordinal and case-sensitive, so an entry typed "total" does not
                ' match Total. The first match is returned and any later duplicate is skipped.
                If Me(i).Type.Equals(strType) = True Then
                    ' Count is stored as text; "3000" converts to 3000. Empty or non-numeric text
                    ' makes Convert.ToInt64 throw FormatException.
                    Return Convert.ToInt64(Me(i).Count)
                End If
            Next

            ' -1 tells the caller that no entry carries this type, as opposed to a count of 0.
            Return -1
        End Function

    End Class
End Namespace
