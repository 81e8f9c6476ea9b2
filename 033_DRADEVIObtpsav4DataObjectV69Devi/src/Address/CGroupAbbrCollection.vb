' Holds the group entries (CGroupAbbr) in a typed list built on CollectionBase, with typed add,
' find, insert and remove methods that pass through to the inner list. Copy, Equals, IsError and
' IsEdited walk the items in index order and rely on each group's own Copy, Equals and state
' checks. ContainsKey looks a group up by its number rather than by reference.
Imports System.Xml
Imports System.Xml.Serialization

Namespace Address
    ''' <summary>
    ''' クラス：短縮グループ情報
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV69.Device.Address")> _
    Public Class CGroupAbbrCollection : Inherits CollectionBase


        ''' <summary>グループアドレス最大数（電子セキュリティーを含む）</summary>
        Public Const COUNT_MAX As Integer = 2000

#Region "メンバー"

#End Region

#Region "プロパティ"

        ''' <summary>
        ''' index番目の短縮グループ情報を取得します。
        ''' </summary>
        ''' <param name="index">配列のインデックス</param>
        ''' <returns>短縮グループ情報クラス</returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CGroupAbbr
            Get
                ' An index outside 0..Count-1 raises ArgumentOutOfRangeException from the inner
                ' list.
                Return CType(List(index), CGroupAbbr)
            End Get
            Set(ByVal value As CGroupAbbr)
                List(index) = value
            End Set
        End Property

#End Region

#Region "関数"

        ''' <summary>
        ''' 指定された短縮アドレスを追加します。
        ''' </summary>
        ''' <param name="value">短縮アドレス情報クラス</param>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CGroupAbbr) As Integer
            ' Returns the new item's index; COUNT_MAX is not checked on this path.
            Return List.Add(value)
        End Function
        ''' <summary>
        ''' 指定された短縮アドレスのインデックス番号を検索します。
        ''' </summary>
        ''' <param name="value">短縮アドレス情報クラス</param>
        ''' <returns>インデックス番号</returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CGroupAbbr) As Integer
            ' Returns -1 when the group is not in the list.
            Return List.IndexOf(value)
        End Function
        ''' <summary>
        ''' 指定されたインデックス位置に短縮アドレスを挿入します。
        ''' </summary>
        ''' <param name="index">インデックス番号</param>
        ''' <param name="value">短縮アドレス情報クラス</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CGroupAbbr)
            ' index may equal Count, which appends at the end; any index outside 0..Count raises
            ' ArgumentOutOfRangeException.
            List.Insert(index, value)
        End Sub
        ''' <summary>
        ''' 指定された短縮アドレスを削除します。
        ''' </summary>
        ''' <param name="value">短縮アドレス情報クラス</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CGroupAbbr)
            ' CollectionBase raises ArgumentException when the value is not in the list.
            List.Remove(value)
        End Sub
        ''' <summary>
        ''' 短縮アドレスを含んでいるかどうかを確認します。
        ''' </summary>
        ''' <param name="value">短縮アドレス情報クラス</param>
        ''' <returns>状態を示すブールデータ</returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CGroupAbbr) As Boolean
            Return List.Contains(value)
        End Function
        ''' <summary>
        ''' 全てのデータを複写します。
        ''' </summary>
        ''' <returns>複写されたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CGroupAbbrCollection
            Dim objNew As New CGroupAbbrCollection
            Dim Ite As Integer
            For Ite = 0 To Me.Count - 1
                ' Each group is duplicated through CGroupAbbr.Copy, so the new collection shares
                ' no group objects with this one.
                objNew.Add(Me.Item(Ite).Copy())
            Next Ite

            Return objNew
        End Function

        ''' <summary>
        ''' The lengths must match and each pair at the same index must match, so order matters.
        ''' Because CGroupAbbr.Equals skips EditFlag, collections that differ only in edit states
        ''' compare equal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CGroupAbbrCollection) As Boolean
            Dim Ite As Integer

            ' nullならば、不一致
            If (objInfo Is Nothing) Then Return False

            '----------------------------------------------------------------------
            ' 内部データを比較
            '----------------------------------------------------------------------
            ' カウントが異なる場合
            If (objInfo.Count <> Me.Count) Then Return False


            ' 各要素の突き合わせ
            For Ite = 0 To Me.Count - 1
                If (objInfo(Ite).Equals(Me(Ite)) = False) Then
                    Return False
                End If
            Next Ite

            Return True
        End Function
        ''' <summary>
        ''' 未編集状態の件数を取得します。
        ''' </summary>
        ''' <returns>件数</returns>
        ''' <remarks>登録は含みません</remarks>
        Public Function GetEntryCount() As Integer
            Dim ret As Integer = 0
            Dim Ite As Integer
            For Ite = 0 To Me.Count - 1
                ' Counts only groups that are exactly Registered; edited, deleted, unregistered
                ' and error entries are left out.
                If (Me(Ite).EditFlag = Common.CEnumDefine.EEditFlag.Registered) Then
                    ret += 1
                End If
            Next

            Return ret
        End Function


        ''' <summary>
        ''' 状態にエラーが含まれているかどうかを調べます
        ''' </summary>
        ''' <returns>True：エラーがある</returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            Dim Ite As Integer
            For Ite = 0 To Me.Count - 1
                ' Returns True at the first group in OnError or OnErrorDuplicate; an empty
                ' collection gives False.
                If (Me(Ite).IsError()) Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' 状態に編集中が含まれているかどうかを調べます
        ''' </summary>
        ''' <returns>True：編集中がある</returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            Dim Ite As Integer
            For Ite = 0 To Me.Count - 1
                ' Modified, Appended or Deleted on any group makes the whole collection count as
                ' edited.
                If (Me(Ite).IsEdited()) Then Return True
            Next
            Return False
        End Function
        ''' <summary>
        ''' グループ短縮アドレス番号の存在チェック
        ''' </summary>
        ''' <param name="target">確認対象</param>
        ''' <returns>True: 存在する</returns>
        ''' <remarks></remarks>
        Public Function ContainsKey(ByVal target As CGroupAbbr) As Boolean
            ' A missing target or an empty group number is never reported as found, even when the
            ' list holds a group with an empty number.
            If target Is Nothing Then
                Return False
            End If
            If target.GroupAbbrNo Is Nothing OrElse target.GroupAbbrNo.Equals("") Then
                Return False
            End If

            Dim Ite As Integer
            For Ite = 0 To Me.Count - 1
                ' Groups are matched by exact number text, not by reference. A different object
                ' with the same number, such as two groups both numbered "5", counts as present,
                ' while "5" and "005" do not match.
                If (target.GroupAbbrNo.Equals(Me(Ite).GroupAbbrNo) = True) Then
                    Return True
                End If
            Next Ite

            Return False
        End Function
#End Region

    End Class
End Namespace
