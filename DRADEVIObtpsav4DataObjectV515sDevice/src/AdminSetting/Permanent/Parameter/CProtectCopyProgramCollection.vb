Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' 機密コピープログラムの設定：List
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CProtectCopyProgramCollection
        Inherits CollectionBase
#Region "Constructor"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub
#End Region
#Region "Properties"
        ''' <summary>
        ''' インデクサの定義
        ''' </summary>
        ''' <param name="index">設定したい要素番号</param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CProtectCopyProgram
            Get
                ' CType is required under Option Strict because List holds Object. An index
                ' outside 0 to Count - 1 throws ArgumentOutOfRangeException.
                Return CType(List.Item(index), CProtectCopyProgram)
            End Get
            Set(ByVal Value As CProtectCopyProgram)
                List.Item(index) = Value
            End Set
        End Property
#End Region
#Region "Public Methods"
        ''' <summary>
        ''' 追加メソッド
        ''' </summary>
        ''' <param name="value">List終端に追加したいオブジェクト</param>
        ''' <returns>設定に成功した場合のList内要素番号</returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CProtectCopyProgram) As Integer
            ' CollectionBase rejects Nothing with ArgumentNullException. The return value is the
            ' old Count; with 4 programs it is 4.
            Return List.Add(value)
        End Function
        ''' <summary>
        ''' indexOfメソッド
        ''' </summary>
        ''' <param name="value">検索したいオブジェクト</param>
        ''' <returns>オブジェクトが見つかった場合はList内要素番号。見つからない場合-1。</returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CProtectCopyProgram) As Integer
            ' Matching is by reference, since CProtectCopyProgram does not override
            ' Equals(Object). An equal copy gives -1.
            Return List.IndexOf(value)
        End Function
        ''' <summary>
        ''' InsertMeThodメソッド
        ''' </summary>
        ''' <param name="index">要素の挿入先の要素番号</param>
        ''' <param name="value">挿入したいオブジェクト</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CProtectCopyProgram)
            List.Insert(index, value)
        End Sub
        ''' <summary>
        ''' Removeメソッド
        ''' </summary>
        ''' <param name="value">削除したいオブジェクト</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CProtectCopyProgram)
            ' Removal is by reference. A program not in the list makes CollectionBase throw
            ' ArgumentException.
            List.Remove(value)
        End Sub
        ''' <summary>
        ''' Containsメソッド
        ''' </summary>
        ''' <param name="value">検索したいオブジェクト</param>
        ''' <returns>オブジェクトが見つかった場合はTrue。見つからない場合False。</returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CProtectCopyProgram) As Boolean
            Return List.Contains(value)
        End Function
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CProtectCopyProgramCollection
            Dim objInfos As CProtectCopyProgramCollection = New CProtectCopyProgramCollection
            Dim i As Integer
            For i = 0 To Count - 1
                ' Each program is copied through its own Copy, so the new list shares no elements
                ' with this one.
                objInfos.Add(Me.Item(i).Copy)
            Next
            Return objInfos
        End Function
        ''' <summary>
        ''' 同値判定メソッド
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CProtectCopyProgramCollection) As Boolean
            ' Nothing is never equal. The counts must match and programs are compared pairwise in
            ' order, so a reordered list is not equal.
            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Count Then
                Return False
            End If
            Dim i As Integer
            For i = 0 To Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next
            Return True
        End Function
#End Region
    End Class
End Namespace
