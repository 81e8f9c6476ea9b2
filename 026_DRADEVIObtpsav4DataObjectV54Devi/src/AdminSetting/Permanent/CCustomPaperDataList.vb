' Keeps an ordered, typed list of custom paper entries on top of CollectionBase, so callers read
' and write CCustomPaperData without casts. Copy builds a new list of element copies. Equals
' compares two lists position by position, using each entry's own field comparison.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
    Public Class CCustomPaperDataList
        Inherits System.Collections.CollectionBase

#Region "Constructor"
        ''' <summary>デフォルトコンストラクタ</summary>
        Public Sub New()
            MyBase.New()
        End Sub
#End Region

#Region "Public Method"
        Default Public Property Item(ByVal index As Integer) As CCustomPaperData
            Get
                ' DirectCast throws InvalidCastException if another type reached the list through
                ' its untyped IList side. An index outside 0 to Count-1 throws
                ' ArgumentOutOfRangeException.
                Return DirectCast(Me.List(index), CCustomPaperData)
            End Get
            Set(ByVal Value As CCustomPaperData)
                Me.List(index) = Value
            End Set
        End Property

        ''' <summary>オブジェクトの追加</summary>
        ''' <param name="value">追加オブジェクト</param>
        ''' <returns>追加したオブジェクトのインデックス</returns>
        Public Function Add(ByVal value As CCustomPaperData) As Integer
            Return (Me.List.Add(value))
        End Function

        ''' <summary>オブジェクトが格納されているインデックスの取得</summary>
        ''' <param name="value">取得対象オブジェクト</param>
        ''' <returns>オブジェクトのインデックス</returns>
        Public Function IndexOf(ByVal value As CCustomPaperData) As Integer
            ' IndexOf, Contains and Remove go through Object.Equals, which the entry's Overloads
            ' Equals does not replace, so they find the same instance only, not an equal copy.
            Return (Me.List.IndexOf(value))
        End Function

        ''' <summary>オブジェクトの挿入</summary>
        ''' <param name="index">挿入インデックス</param>
        ''' <param name="value">挿入オブジェクト</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CCustomPaperData)
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>オブジェクトの削除</summary>
        ''' <param name="value">削除オブジェクト</param>
        Public Sub Remove(ByVal value As CCustomPaperData)
            ' CollectionBase raises ArgumentException when the value is not in the list.
            Me.List.Remove(value)
        End Sub

        ''' <summary>オブジェクトがコレクション内に存在しているかの確認</summary>
        ''' <param name="value">確認オブジェクト</param>
        ''' <returns>オブジェクトが存在する場合、True．それ以外なら、False</returns>
        Public Function Contains(ByVal value As CCustomPaperData) As Boolean
            Return (Me.List.Contains(value))
        End Function


        ''' <summary>
        ''' 自身のコレクションを複製する
        ''' </summary>
        ''' <returns>複製コレクション</returns>
        Public Function Copy() As CCustomPaperDataList
            Dim lstNew As New CCustomPaperDataList
            Dim i As Integer

            For i = 0 To Me.Count - 1
                ' Each element is copied, so editing an entry in the new list leaves this list
                ' untouched. A Nothing element would throw here.
                lstNew.Add(Me.Item(i).Copy)
            Next

            Return lstNew
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo">対象オブジェクト</param>
        ''' <returns>一致時 True</returns>
        Public Overloads Function Equals(ByVal objInfo As CCustomPaperDataList) As Boolean
            Dim i As Integer

            If objInfo Is Nothing Then
                Return False
            End If
            ' Lists of different length are unequal before any element is read. Two empty lists
            ' are equal.
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            For i = 0 To Me.Count - 1
                ' Order matters: [A, B] against [B, A] returns False at i = 0 even though both
                ' lists hold the same entries.
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next
            Return True
        End Function

#End Region

    End Class
End Namespace
