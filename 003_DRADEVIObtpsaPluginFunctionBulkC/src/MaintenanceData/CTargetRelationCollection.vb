' Typed list of CTargetRelation links built on CollectionBase, with host-address queries on top.
' ItemByHostAddress, Contains(String) and GetCount scan the list in order and compare HostAddress
' with case-sensitive String.Equals. ItemByHostAddress and Copy return new objects built from
' element copies, so editing their results leaves this collection unchanged.
Namespace MaintenanceData
    ''' <summary>
    ''' データをエクスポート・インポートする目標機器とエクスポートデータの情報一組を格納するコレクション
    ''' </summary>
    Public Class CTargetRelationCollection
        Inherits CollectionBase

        ''' <summary>
        ''' 指定のindexの値を取得・設定する
        ''' </summary>
        ''' <param name="index">設定する配列のindex</param>
        Default Public Property Item(ByVal index As Integer) As CTargetRelation
            Get
                Return CType(List(index), CTargetRelation)
            End Get
            Set(ByVal value As CTargetRelation)
                List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' 指定のHostAddressに登録されたCTargetRelationのコレクションを返す
        ''' </summary>
        ''' <param name="HostAddress">ホストＩＰアドレス</param>
        ''' <value></value>
        ''' <returns>CTargetRelationのリスト</returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ItemByHostAddress(ByVal HostAddress As String) _
        As CTargetRelationCollection
            Get
                ' Returns an empty collection when no entry matches; HostAddress must not be
                ' Nothing, because Equals is called on it.
                Dim ret As New CTargetRelationCollection
                Dim onewitem As CTargetRelation
                For Each onewitem In List
                    If HostAddress.Equals(onewitem.HostAddress) Then
                        ret.Add(onewitem.Copy())
                    End If
                Next
                Return ret
            End Get
        End Property

        ''' <summary>
        ''' コレクションに値を追加する
        ''' </summary>
        ''' <param name="value">値</param>
        ''' <returns>追加した位置</returns>
        Public Function Add(ByVal value As CTargetRelation) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' コレクション内に既にある値のindexを取得する
        ''' </summary>
        ''' <param name="value">値</param>
        ''' <returns>検索した位置</returns>
        Public Function IndexOf(ByVal value As CTargetRelation) As Integer
            ' CTargetRelation does not override Equals, so IndexOf, Contains and Remove with an
            ' object match by reference only, and a Copy of an element is not found.
            Return (List.IndexOf(value))
        End Function

        ''' <summary>
        ''' 指定のindexに値を挿入する
        ''' </summary>
        ''' <param name="index">挿入する位置</param>
        ''' <param name="value">値</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CTargetRelation)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' コレクションから指定の値を削除する
        ''' </summary>
        ''' <param name="value">値</param>
        Public Sub Remove(ByVal value As CTargetRelation)
            ' Removes the first reference match, and throws ArgumentException when the object is
            ' absent.
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' コレクション内に指定の値があるかを判定する
        ''' </summary>
        ''' <param name="value">値</param>
        ''' <returns>コレクション内にあればtrue、なければfalse</returns>
        Public Function Contains(ByVal value As CTargetRelation) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' 指定のHostAddressがこのコレクションに含まれるかを判定する
        ''' </summary>
        ''' <param name="HostAddress">ホストＩＰアドレス</param>
        ''' <returns>含んでいればtrue、含まなければfalse</returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal HostAddress As String) As Boolean
            ' Returns True at the first matching entry; a call with a String argument binds to
            ' this overload.
            Dim onewitem As CTargetRelation
            For Each onewitem In List
                If HostAddress.Equals(onewitem.HostAddress) Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' 指定のHostAddressの登録数を返す
        ''' </summary>
        ''' <param name="HostAddress">ホストＩＰアドレス</param>
        ''' <returns>登録数</returns>
        ''' <remarks></remarks>
        Public Function GetCount(ByVal HostAddress As String) As Integer
            ' Counts every match, so entries for hostA, hostB and hostA give GetCount("hostA") =
            ' 2.
            Dim ret As Integer
            Dim onewitem As CTargetRelation
            ret = 0
            For Each onewitem In List
                If HostAddress.Equals(onewitem.HostAddress) Then
                    ret += 1
                End If
            Next
            Return ret
        End Function

        ''' <summary>
        ''' コレクションをコピーする
        ''' </summary>
        ''' <returns>コピーしたコレクション</returns>
        Public Function Copy() As CTargetRelationCollection
            ' Each element is copied, so the new collection holds no CTargetRelation object of the
            ' source.
            Dim oret As New CTargetRelationCollection

            Dim onewitem As CTargetRelation
            For Each onewitem In List
                oret.Add(onewitem.Copy())
            Next
            Return oret
        End Function
    End Class
End Namespace
