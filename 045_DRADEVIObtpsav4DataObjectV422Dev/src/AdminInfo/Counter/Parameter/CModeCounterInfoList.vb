' Keeps mode counter entries in a typed list on CollectionBase. Its typed members forward to the
' inner List, Copy works item by item, and Equals is positional. Unlike the print, Scan/Fax, total
' and per-size lists, it has no kind enum and no GetByType.
Namespace AdminInfo.Counter.Parameter
    ''' <summary>
    ''' Modeカウンタ情報リスト
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV422.Device.AdminInfo.Counter.Parameter")> _
    Public Class CModeCounterInfoList
        Inherits System.Collections.CollectionBase

        Public Sub New()
        End Sub
        ''' <summary>
        ''' インデクサー
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CModeCounterInfo
            Get
                Return DirectCast(Me.List(index), CModeCounterInfo)
            End Get
            Set(ByVal Value As CModeCounterInfo)
                Me.List(index) = Value
            End Set
        End Property
        ''' <summary>
        ''' 追加
        ''' </summary>
        Public Function Add(ByVal value As CModeCounterInfo) As Integer
            Return (Me.List.Add(value))
        End Function
        ''' <summary>
        ''' インデックス
        ''' </summary>
        Public Function IndexOf(ByVal value As CModeCounterInfo) As Integer
            ' IndexOf, Contains and Remove rely on the inner list's Object.Equals, which
            ' CModeCounterInfo leaves as reference equality. An entry built separately with the
            ' same Type and Count is therefore not found.
            Return (Me.List.IndexOf(value))
        End Function
        ''' <summary>
        ''' 挿入
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CModeCounterInfo)
            Me.List.Insert(index, value)
        End Sub
        ''' <summary>
        ''' 削除
        ''' </summary>
        Public Sub Remove(ByVal value As CModeCounterInfo)
            Me.List.Remove(value)
        End Sub
        ''' <summary>
        ''' 存在確認
        ''' </summary>
        Public Function Contains(ByVal value As CModeCounterInfo) As Boolean
            Return (Me.List.Contains(value))
        End Function

        ''' <summary>
        ''' コピー
        ''' </summary>
        Public Function Copy() As CModeCounterInfoList

            'インスタンス作成
            Dim objInfoList As New CModeCounterInfoList

            ' Every entry is replaced by its own Copy, so the new list can be edited without
            ' affecting this one.
            For i As Integer = 0 To Me.Count - 1
                objInfoList.Add(Me(i).Copy)
            Next

            Return objInfoList
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CModeCounterInfoList) As Boolean
            ' A Nothing argument, or one whose Count differs, returns False at once. Otherwise
            ' entries are paired by index, so the same entries in another order are unequal, while
            ' two empty lists are equal.
            If objInfo Is Nothing Then
                Return False
            ElseIf objInfo.Count <> Me.Count Then
                Return False
            Else
                For i As Integer = 0 To Me.Count - 1
                    If objInfo(i).Equals(Me(i)) = False Then Return False
                Next
            End If
            Return True
        End Function

    End Class
End Namespace
