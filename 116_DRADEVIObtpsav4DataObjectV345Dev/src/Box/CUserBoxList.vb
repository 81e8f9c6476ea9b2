' Keeps the ordered, zero-based list of user box records on CollectionBase, with the deep Copy and
' positional Equals shared by the other box lists, plus a free-ID finder and three searches.
' GetEmptyBoxId turns every stored BoxID into a Long and scans 1 to 10000 for numbers used neither
' here nor in a caller-supplied list of bulletin board IDs, returning the lowest free ones. The
' three searches match a string exactly against BoxID, CreateInf.UserName or TrackID. They return
' copies, not the stored objects, so callers cannot change the list through their results.
Namespace Box

    ''' <summary>UserBoxList定義</summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV345.Device.Box")> _
    Public Class CUserBoxList : Inherits System.Collections.CollectionBase

        ''' <summary>ボックス</summary>
        ''' <value>index：「0」から開始</value>
        Default Public Property Item(ByVal index As Integer) As CBoxInfo

            Get
                ' An index outside 0 to Count - 1 raises ArgumentOutOfRangeException from
                ' CollectionBase.
                Return CType(List(index), CBoxInfo)
            End Get
            Set(ByVal Value As CBoxInfo)
                List(index) = Value
            End Set

        End Property

        Public Function Add(ByVal value As CBoxInfo) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' Matching uses Object.Equals, which CBoxInfo does not override, so only the stored
        ''' instance is found; use ItemByBoxId to search by value.
        ''' </summary>
        Public Function IndexOf(ByVal value As CBoxInfo) As Integer
            Return (List.IndexOf(value))
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As CBoxInfo)
            List.Insert(index, value)
        End Sub
        Public Sub Remove(ByVal value As CBoxInfo)
            List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As CBoxInfo) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>オブジェクト複製</summary>
        ''' <remarks></remarks>
        Public Shadows Function Copy() As CUserBoxList

            Dim temp As CUserBoxList = New CUserBoxList

            ' Every box is copied before it is added, so the result holds no box object shared
            ' with this list.
            For i As Integer = 0 To Me.Count - 1
                temp.Add(Me.Item(i).Copy)
            Next

            Return temp

        End Function

        ''' <summary>等価比較</summary>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CUserBoxList) As Boolean

            ' A list of different length is unequal at once. Otherwise boxes are compared position
            ' by position, so order matters.
            If objInfo Is Nothing Then
                Return False
            ElseIf objInfo.Count <> Me.Count Then
                Return False
            End If

            For i As Integer = 0 To Me.Count - 1

                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If

            Next

            Return True

        End Function

#Region " GetEmptyBoxId "
        ''' <summary>空きのあるIDをListを取得します</summary>
        ''' <returns>空きのあるIDのList．</returns>
        ''' <remarks>
        ''' 詳細は NOVAシステム共通 4.4.4 より抜粋
        ''' 0,null,BOXが存在するID(ボックス新規作成フラグがONのBOXを含む)を除いた中で、
        ''' IDの小さい順に必要数のID番号を取得する
        ''' </remarks>
        Public Function GetEmptyBoxId(ByVal MaxCount As Integer, _
                                      ByVal BulletinBoardBoxIDList As System.Collections.ArrayList _
                                      ) As System.Collections.ArrayList

            ' BoxIDs are parsed with Convert.ToInt64, so each must be whole-number text: "00012"
            ' becomes 12, and a Nothing BoxID becomes 0, which lies outside the scanned range. An
            ' empty or non-numeric BoxID raises FormatException. Storing the IDs as Long lets
            ' Contains match the Long loop variable below.
            Dim baseIDsOfUserBox As New System.Collections.ArrayList()
            For i As Integer = 0 To Me.Count - 1
                baseIDsOfUserBox.Add(System.Convert.ToInt64(Me.Item(i).BoxID))
            Next

            ' Free IDs are collected as boxed Long values, lowest first, because the scan runs
            ' upward from 1, so 0 is never returned.
            Dim emptyBoxIDs As New System.Collections.ArrayList()
            ' ArrayList.Contains compares boxed values with Equals, so the bulletin board list
            ' must hold Long values. An Integer 5 or the string "5" never matches the Long 5, and
            ' that ID would be reported free. A Nothing list raises NullReferenceException at the
            ' first ID not used by a user box. If fewer than MaxCount numbers up to 10000 are
            ' free, the result is shorter than MaxCount.
            For id As Long = 1 To 10000

                ' UserBoxListに存在しない かつ BulletinBoardBoxListに存在しない
                If (baseIDsOfUserBox.Contains(id) = False) AndAlso _
                    (BulletinBoardBoxIDList.Contains(id) = False) Then

                    emptyBoxIDs.Add(id)

                    ' 必要な数だけ見つけたらうちきる
                    If emptyBoxIDs.Count >= MaxCount Then
                        ' The count is checked only after an add, so a MaxCount of 0 or less still
                        ' returns one ID when any is free. Example: user BoxIDs "1" and "3", a
                        ' bulletin board list holding 2L and a MaxCount of 2 give 4 and 5.
                        Exit For
                    End If

                End If

            Next

            GetEmptyBoxId = emptyBoxIDs

        End Function
#End Region

#Region "FindUserBoxList"
        ''' <summary>ボックス検索(ID)</summary>
        ''' <param name="boxID">検索するボックスID</param>
        ''' <returns>検索されたボックス．該当なしの場合null/Nothingを返す．</returns>
        ''' <remarks></remarks>
        Public Function ItemByBoxId(ByVal boxID As String) As CBoxInfo

            ' Nothing, empty and "0" count as no ID and return Nothing without scanning. Matching
            ' is exact and case-sensitive, so "1" does not find a box whose BoxID is "00001".
            If boxID Is Nothing OrElse "".Equals(boxID) OrElse "0".Equals(boxID) Then
                Return Nothing
            End If

            For Each currentUserBox As CBoxInfo In Me.List
                If boxID.Equals(currentUserBox.BoxID) Then
                    ' Only the first match is returned, as a copy, so later boxes with the same ID
                    ' are ignored and changing the result does not change the stored box.
                    Return currentUserBox.Copy()
                End If
            Next

            Return Nothing

        End Function

        ''' <summary>ボックス検索(所有者)</summary>
        ''' <param name="ownerUserName">検索する所有者名</param>
        ''' <returns>検索したボックスリストオブジェクト．該当なしの時は空のオブジェクト．</returns>
        ''' <remarks></remarks>
        Public Function ItemByOwner(ByVal ownerUserName As String) As CUserBoxList

            ' Rejected owner names return Nothing, while a valid name with no matching box returns
            ' an empty list, so callers must handle both outcomes.
            If ownerUserName Is Nothing OrElse "".Equals(ownerUserName) OrElse "0".Equals(ownerUserName) Then
                Return Nothing
            End If

            Dim foundUserBoxes As New CUserBoxList

            For Each currentBoxInfo As CBoxInfo In Me.List

                If ownerUserName.Equals(currentBoxInfo.CreateInf.UserName) Then
                    ' Matching boxes are copied into the new list in their original order.
                    foundUserBoxes.Add(currentBoxInfo.Copy())
                End If

            Next

            Return foundUserBoxes

        End Function


        ''' <summary>ボックス検索(登録している事がある任意アドレスまたはグループアドレスのTrackID)</summary>
        ''' <param name="trackID">検索するTrackID</param>
        ''' <returns>The searched BoxInf list object.</returns>
        ''' <remarks></remarks>
        Public Function ItemByTrackID(ByVal trackID As String) As CUserBoxList

            ' As with the owner search, rejected input gives Nothing and a valid TrackID with no
            ' match gives an empty list.
            If trackID Is Nothing OrElse "".Equals(trackID) OrElse "0".Equals(trackID) Then
                Return Nothing
            End If

            Dim foundUserBoxes As New CUserBoxList

            For Each currentBoxInfo As CBoxInfo In Me.List

                If trackID.Equals(currentBoxInfo.TrackID) Then
                    foundUserBoxes.Add(currentBoxInfo.Copy())
                End If

            Next

            Return foundUserBoxes

        End Function
#End Region

    End Class

End Namespace
