' Keeps an ordered list of CTsiSetting entries on CollectionBase, with typed access, a copy that
' duplicates each entry through CTsiSetting.Copy, and a value comparison that walks both lists in
' step. IndexOf, Contains and Remove use Object.Equals, which CTsiSetting does not override, so
' they match by instance, while Equals here uses CTsiSetting's field comparison.
Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' TSI情報コレクション
    ''' </summary>
    Public Class CTsiCollection
        Inherits System.Collections.CollectionBase

#Region "Constructor"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub
#End Region

#Region "Property"
        ''' <summary>
        ''' TSI情報を取得します。
        ''' </summary>
        ''' <param name="index">インデックス</param>
        Default Public Property Item(ByVal index As Integer) As CTsiSetting
            Get
                ' index must lie in 0 to Count - 1; otherwise the underlying list throws
                ' ArgumentOutOfRangeException.
                Return CType(Me.List(index), CTsiSetting)
            End Get

            Set(ByVal Value As CTsiSetting)
                Me.List(index) = Value
            End Set
        End Property
#End Region

#Region "Method"
        ''' <summary>
        ''' TSI情報を追加します
        ''' </summary>
        ''' <param name="value">TSI情報</param>
        ''' <returns>インデックス</returns>
        Public Function Add(ByVal value As CTsiSetting) As Integer
            ' Returns the position the entry received, which equals the Count before the call.
            Return (Me.List.Add(value))
        End Function

        ''' <summary>
        ''' 値がTSIコレクション内に存在する場合に、最初に見つかるインデックスを返します
        ''' </summary>
        ''' <param name="value">TSI情報</param>
        ''' <returns>インデックス</returns>
        Public Function IndexOf(ByVal value As CTsiSetting) As Integer
            ' Matches by reference, so a different CTsiSetting with identical fields gives -1.
            Return (Me.List.IndexOf(value))
        End Function

        ''' <summary>
        ''' TSI情報を挿入します
        ''' </summary>
        ''' <param name="index">インデックス</param>
        ''' <param name="value">TSI情報 </param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CTsiSetting)
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' TSI情報オブジェクトを指定して、TSIコレクションから最初に見つかったTSI情報を削除します
        ''' </summary>
        ''' <param name="value">TSI情報</param>
        Public Sub Remove(ByVal value As CTsiSetting)
            Me.List.Remove(value)
        End Sub

        ''' <summary>
        ''' TSI情報オブジェクトがTSIコレクション内にあるかどうかを判断します
        ''' </summary>
        ''' <param name="value">TSI情報</param>
        ''' <returns>真、偽</returns>
        Public Function Contains(ByVal value As CTsiSetting) As Boolean
            Return (Me.List.Contains(value))
        End Function

        ''' <summary>
        ''' TSI情報をコピーし、新規インスタンスを返します
        ''' </summary>
        Public Function Copy() As CTsiCollection
            Dim objNewInstance As New CTsiCollection()
            Dim i As Integer = 0
            For i = 0 To Me.Count - 1 Step 1
                ' Each entry is copied through CTsiSetting.Copy, so the new collection holds its
                ' own entry instances.
                objNewInstance.Add(Me.Item(i).Copy)
            Next
            Return (objNewInstance)
        End Function

        ''' <summary>
        ''' TSIコレクションの等価比較をします
        ''' </summary>
        ''' <param name="objInfo">TSIコレクション比較対象</param>
        ''' <returns>真、偽</returns>
        Public Overloads Function Equals(ByVal objInfo As CTsiCollection) As Boolean

            'コレクション内の要素数が異なる場合
            If objInfo Is Nothing Then
                ' Nothing or a different count gives False before any entry is compared.
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If

            Dim i As Integer = 0
            For i = 0 To Me.Count - 1
                ' Entries are compared at the same index, so order matters. The argument's entry
                ' is the receiver of Equals, and entries on both sides must be non-Nothing.
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next
            Return True
        End Function
#End Region
    End Class

End Namespace
