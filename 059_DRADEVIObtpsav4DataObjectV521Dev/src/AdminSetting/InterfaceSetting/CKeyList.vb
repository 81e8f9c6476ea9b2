' Keeps CKey entries in order on top of CollectionBase, with typed wrappers for adding, finding,
' inserting and removing keys. Copy makes a deep copy of every key through CKey.Copy, and Equals
' compares two lists position by position with CKey.Equals; CWep relies on both to copy and
' compare its key list. Lookups through IndexOf, Contains and Remove match by reference, because
' CKey only overloads Equals and the base list uses Object.Equals.
Namespace AdminSetting.InterfaceSetting

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV521.Device.AdminSetting.InterfaceSetting")> _
    Public Class CKeyList
        Inherits System.Collections.CollectionBase

#Region "公開プロパティ"

        ''' <summary>
        ''' リスト
        ''' </summary>
        ''' <value>リスト</value>
        ''' <returns>リスト</returns>
        Default Public Property Item(ByVal index As Integer) As CKey
            Get
                ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException.
                Dim objInfo As CKey = CType(Me.List(index), CKey)
                Return objInfo
            End Get
            Set(ByVal Value As CKey)
                ' Setting Nothing is refused by the base list with ArgumentNullException.
                Me.List(index) = Value
            End Set
        End Property

#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            'デフォルト値(なし)を設定
        End Sub
#End Region

#Region "公開メソッド"

        ''' <summary>
        ''' 追加
        ''' </summary>
        ''' <param name="value">追加するキーインスタンス</param>
        ''' <returns>追加したインデックス</returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CKey) As Integer
            Dim objUInt64 As Object
            objUInt64 = value
            ' Returns the zero-based index of the new entry; the same key instance may be added
            ' more than once.
            Add = List.Add(objUInt64)
        End Function

        ''' <summary>
        ''' インデックス取得
        ''' </summary>
        ''' <param name="value">取得するキーインスタンス</param>
        ''' <returns>検索したインデックス</returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CKey) As Integer
            Dim objUInt64 As Object
            objUInt64 = value
            ' Returns -1 when this exact instance is absent, even if an equal copy is present.
            IndexOf = List.IndexOf(objUInt64)
        End Function

        ''' <summary>
        ''' 挿入
        ''' </summary>
        ''' <param name="index">挿入するインデックス</param>
        ''' <param name="value">挿入するキーインスタンス</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CKey)
            Dim objUInt64 As Object
            objUInt64 = value
            ' index may range from 0 to Count, where Count appends.
            List.Insert(index, objUInt64)
        End Sub

        ''' <summary>
        ''' リスト削除
        ''' </summary>
        ''' <param name="value">削除するキーインスタンス</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CKey)
            Dim objUInt64 As Object
            objUInt64 = value
            ' Throws ArgumentException if this instance is not in the list.
            List.Remove(objUInt64)
        End Sub

        ''' <summary>
        ''' 存在チェック
        ''' </summary>
        ''' <param name="value">チェック対象のキーインスタンス</param>
        ''' <returns>存在判定</returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CKey) As Boolean
            Dim objUInt64 As Object
            objUInt64 = value
            ' Matches by reference, so a copy of a stored key gives False.
            Contains = List.Contains(objUInt64)
        End Function

        ''' <summary>
        ''' 複製生成
        ''' </summary>
        ''' <returns>複製インスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CKeyList

            Dim objWork As New CKeyList
            Dim i As Integer

            For i = 0 To Me.Count - 1
                ' Copying each key means edits to the result's keys leave this list's keys
                ' untouched.
                objWork.Add(Me.Item(i).Copy())
            Next i
            Return objWork
        End Function

        ''' <summary>
        ''' 等価性チェック
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>等価性</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CKeyList) As Boolean
            'パラメータチェック
            'ヌルチェック
            If objInfo Is Nothing Then
                ' A Nothing argument is treated as unequal rather than as an error.
                Return False
            End If

            '要素数の同一性チェック
            If objInfo.Count <> Me.Count Then
                Return False
            End If

            '要素内容の等価性チェック
            For i As Integer = 0 To Me.Count - 1
                ' Order matters: two lists holding the same two keys in swapped positions fail at
                ' index 0.
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next i

            ' Also reached for two empty lists, since the count check passes and the loop does not
            ' run.
            Return True

        End Function
#End Region

    End Class
End Namespace
