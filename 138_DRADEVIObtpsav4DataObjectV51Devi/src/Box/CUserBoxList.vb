' Keeps an ordered, typed list of CBoxInfo entries and answers lookups over it. Entries go in
' through Add or Insert and come out by index. Copy, ItemByBoxId, ItemByOwner and ItemByTrackID
' return copies made by each entry's Copy rather than the stored objects, so editing a result
' leaves this list unchanged. GetEmptyBoxId derives unused numeric box IDs from the stored BoxID
' values plus a caller-supplied list, and IsEdited and IsError combine the per-entry flags into
' one answer.
Option Explicit On
Option Strict On

Namespace Box

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV51.Device.Box")> Public Class CUserBoxList
        Inherits System.Collections.CollectionBase

        Default Public Property Item(ByVal index As Integer) As CBoxInfo
            Get
                Return CType(List(index), CBoxInfo)
            End Get
            Set(ByVal value As CBoxInfo)
                List(index) = value
            End Set
        End Property
        Public Function Add(ByVal value As CBoxInfo) As Integer
            Return List.Add(value)
        End Function
        ''' <summary>
        ''' IndexOf, Remove and Contains go through the inner ArrayList, which matches items with
        ''' Object.Equals(Object), not with a typed Equals overload.
        ''' </summary>
        Public Function IndexOf(ByVal value As CBoxInfo) As Integer
            Return List.IndexOf(value)
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As CBoxInfo)
            List.Insert(index, value)
        End Sub
        Public Sub Remove(ByVal value As CBoxInfo)
            List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As CBoxInfo) As Boolean
            Return List.Contains(value)
        End Function

        Public Function Copy() As CUserBoxList

            'インスタンス生成
            Dim retObj As CUserBoxList
            retObj = New CUserBoxList()

            '複製処理
            Dim i As Integer
            For i = 0 To Count - 1
                retObj.Add(Item(i).Copy())
            Next

            Return retObj

        End Function

        ''' <summary>
        ''' Order matters, so lists holding the same entries in different positions compare unequal;
        ''' Nothing gives False, and each pair is checked by calling the argument's element Equals
        ''' with this list's element.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CUserBoxList) As Boolean

            '構造複合体
            If objInfo Is Nothing Then
                Return False
            ElseIf objInfo.Count <> Count Then
                Return False
            Else

                Dim i As Integer
                For i = 0 To Count - 1
                    If objInfo.Item(i).Equals(Item(i)) = False Then Return False
                Next

            End If

            '同一データ
            Return True

        End Function

        ''' <summary>
        ''' Scans candidate IDs upward from 1 to 10000, skips any ID found among this list's BoxIDs
        ''' or in BulletinBoardBoxIDList, and stops once MaxCount IDs are collected; for example,
        ''' stored IDs 1 and 2, a bulletin list of {4} and a MaxCount of 3 give 3, 5, 6. The count
        ''' is checked after adding, so a MaxCount of 0 or less still returns one ID, and fewer than
        ''' MaxCount come back when the range runs out.
        ''' </summary>
        Public Function GetEmptyBoxId(MaxCount As Integer, _
                BulletinBoardBoxIDList As Collections.ArrayList) As Collections.ArrayList

            Dim BoxIDList As New Collections.ArrayList()
            For i As Integer = 0 To Me.Count - 1
                ' Stored IDs are boxed as Int64 and matched with Object.Equals, so
                ' BulletinBoardBoxIDList must also hold Int64 values, because a boxed Integer 4
                ' never equals a boxed Int64 4; each BoxID must also convert with Convert.ToInt64.
                BoxIDList.Add(Convert.ToInt64(Me.Item(i).BoxID))
            Next
            Dim reslut As New Collections.ArrayList()
            For id As Int64 = 1 To 10000
                If BoxIDList.Contains(id) = False AndAlso _
                BulletinBoardBoxIDList.Contains(id) = False Then
                    reslut.Add(id)
                    If reslut.Count >= MaxCount Then Exit For
                End If
            Next
            Return reslut
        End Function

        Public Function ItemByBoxId(ByVal boxID As String) As CBoxInfo

            'パラメータ判定
            If boxID Is Nothing OrElse "".Equals(boxID) OrElse "0".Equals(boxID) Then
                Return Nothing
            End If

            For Each info As CBoxInfo In List

                If boxID.Equals(info.BoxID) = True Then Return info.Copy()

            Next

            '該当なし
            Return Nothing

        End Function

        Public Function ItemByOwner(ByVal ownerUserName As String) As CUserBoxList

            'パラメータ判定
            If ownerUserName Is Nothing OrElse "".Equals(ownerUserName) OrElse "0".Equals(ownerUserName) Then
                ' A rejected owner yields Nothing, while a valid owner with no boxes yields an
                ' empty list, so callers must handle both results; ItemByTrackID follows the same
                ' rule.
                Return Nothing
            End If

            Dim retObj As New CUserBoxList()

            For Each info As CBoxInfo In List

                ' Matches on the user name held in each entry's CreateInf, so every entry needs a
                ' CreateInf.
                If ownerUserName.Equals(info.CreateInf.UserName) = True Then retObj.Add(info.Copy())

            Next

            Return retObj

        End Function

        Public Function ItemByTrackID(ByVal trackID As String) As CUserBoxList

            'パラメータ判定
            If trackID Is Nothing OrElse "".Equals(trackID) OrElse "0".Equals(trackID) Then
                Return Nothing
            End If
            Dim retObj As New CUserBoxList()
            For Each info As CBoxInfo In List

                If trackID.Equals(info.TrackID) = True Then retObj.Add(info.Copy())

            Next

            Return retObj

        End Function

        ''' <summary>
        ''' 編集状態かどうか
        ''' </summary>
        Public Function IsEdited() As Boolean
            ' Returns True at the first entry that reports an edit; an empty list reports False,
            ' and IsError applies the same rule to each entry's error flag.
            For i As Integer = 0 To Count - 1
                If Item(i).IsEdited() Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' エラー状態かどうか
        ''' </summary>
        Public Function IsError() As Boolean
            For i As Integer = 0 To Count - 1
                If Item(i).IsError() Then Return True
            Next
            Return False
        End Function

    End Class

End Namespace
