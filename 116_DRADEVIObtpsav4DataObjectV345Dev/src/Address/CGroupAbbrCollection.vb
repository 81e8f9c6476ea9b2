' Holds an ordered list of CGroupAbbr group entries on top of CollectionBase, with typed access,
' deep copy, content comparison, counts and a lookup by group number. Copy and Equals walk the
' list by index and rely on each group's own Copy and Equals, which ignore EditFlag when
' comparing. GetEntryCount, IsError and IsEdited read each group's EditFlag through the group's
' helper methods. ContainsKey finds a group by its GroupAbbrNo rather than by reference or
' content.
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common

Namespace Address
    ''' <summary>Group Abbr集合クラス</summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV345.Device.Address")> _
    Public Class CGroupAbbrCollection
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' Public upper bound on groups for callers; Add and Insert do not check it.
        ''' </summary>
        Public Const COUNT_MAX As Integer = 2000
        ''' <summary>Indexer</summary>
        ''' <param name="index"></param>
        ''' <value>CGroupAbbr</value>
        ''' <returns>CGroupAbbr</returns>
        Public Default Property Item(ByVal index As Integer) As CGroupAbbr
            Get
                ' Throws if the stored object is not a CGroupAbbr or the index is outside 0 to
                ' Count-1.
                Return DirectCast(List(index), CGroupAbbr)
            End Get
            Set(ByVal Value As CGroupAbbr)
                List(index) = Value
            End Set
        End Property
        ''' <summary>コレクションの末尾に要素追加</summary>
        ''' <param name="value"></param>
        ''' <returns>Integer</returns>
        Public Function Add(ByVal value As CGroupAbbr) As Integer
            Return (List.Add(value))
        End Function
        ''' <summary>コレクション内の CGroupAbbr のインデックスを返す</summary>
        ''' <param name="value"></param>
        ''' <returns>Integer</returns>
        Public Function IndexOf(ByVal value As CGroupAbbr) As Integer
            Return (List.IndexOf(value))
        End Function
        ''' <summary>コレクションの指定位置へ要素を挿入</summary>
        ''' <param name="index"></param>
        ''' <param name="value"></param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CGroupAbbr)
            List.Insert(index, value)
        End Sub
        ''' <summary>コレクションから要素を削除</summary>
        ''' <param name="value"></param>
        Public Sub Remove(ByVal value As CGroupAbbr)
            ' CollectionBase throws ArgumentException when the value is not in the list. Matching
            ' uses Object.Equals(Object), not the typed Equals overload on CGroupAbbr.
            List.Remove(value)
        End Sub
        ''' <summary>要素がコレクション内に存在するかどうか</summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        Public Function Contains(ByVal value As CGroupAbbr) As Boolean
            Return (List.Contains(value))
        End Function
        ''' <summary>ディープコピー（Equals(this.Copy())は必ずTrueとなる）</summary>
        ''' <returns>CGroupAbbrCollection</returns>
        Public Function Copy() As CGroupAbbrCollection
            ' Each group is deep-copied through CGroupAbbr.Copy, keeping the order.
            Dim result As New CGroupAbbrCollection
            Dim i As Integer = 0
            Do While i <= Count - 1
                result.Add(Me.Item(i).Copy)
                i = i + 1
            Loop
            Return (result)
        End Function
        ''' <summary>内容が等しいか？（暗黙ではこれを用いてください）</summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        Public Overloads Function Equals(ByVal objInfo As CGroupAbbrCollection) As Boolean
            ' Null or a different count returns False; otherwise groups are compared by position,
            ' so the same groups in another order are not equal.
            If objInfo Is Nothing Then
                Return (False)
            End If
            If objInfo.Count <> Me.Count Then
                Return (False)
            End If
            Dim i As Integer = 0
            Do While i <= Count - 1
                If objInfo.Item(i).Equals(Me.Item(i)) Then
                    'do nothing
                Else
                    Return (False)
                End If
                i = i + 1
            Loop
            Return (True)
        End Function

        ''' <summary>登録済の件数を取得する</summary>
        ''' <returns></returns>
        Public Function GetEntryCount() As Integer
            ' Counts only Registered groups; pending Modified or Appended groups are not included.
            Dim result As Integer = 0
            Dim i As Integer = 0
            Do While i <= Count - 1
                If Me.Item(i).EditFlag = CEnumDefine.EEditFlag.Registered Then
                    result += 1
                End If
                i = i + 1
            Loop
            Return (result)
        End Function
        ''' <summary>エラーが存在するか？</summary>
        ''' <returns></returns>
        Public Function IsError() As Boolean
            ' Stops at the first group in either error state; an empty collection gives False.
            Dim i As Integer = 0
            Do While i <= Count - 1
                If Me.Item(i).IsError = True Then
                    Return (True)
                End If
                i = i + 1
            Loop
            Return (False)
        End Function
        ''' <summary>変更(未確定だが反映対象となりうる)が存在するか？</summary>
        ''' <returns></returns>
        Public Function IsEdited() As Boolean
            ' True if any group is Modified, Appended or Deleted.
            Dim i As Integer = 0
            Do While i <= Count - 1
                If Me.Item(i).IsEdited = True Then
                    Return (True)
                End If
                i = i + 1
            Loop
            Return (False)
        End Function

        ''' <summary>
        ''' 登録されているGroupかを検査する
        ''' </summary>
        ''' <param name="target">調べられるSmimeGroup</param>
        ''' <returns>登録されていればTrue 登録されていなければFalseを返す</returns>
        ''' <remarks></remarks>
        Public Function ContainsKey(ByVal target As CGroupAbbr) As Boolean

            ' A null target or an empty or null group number returns False before the scan, so
            ' groups with no number never match.
            If target Is Nothing Then
                Return False
            ElseIf target.GroupAbbrNo Is Nothing OrElse target.GroupAbbrNo.Equals("") Then
                Return False
            End If

            For i As Integer = 0 To Count - 1
                ' The match is a case-sensitive comparison of the number strings, so "7" does not
                ' match "007".
                If target.GroupAbbrNo.Equals(Me.Item(i).GroupAbbrNo) Then
                    Return True
                End If
            Next
            Return False
        End Function
    End Class

End Namespace
