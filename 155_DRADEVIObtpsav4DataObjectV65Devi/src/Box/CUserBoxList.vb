' Ordered collection of CBoxInfo entries built on CollectionBase, with the same typed access, Copy
' and order-sensitive Equals as the other box lists, plus lookups and a search for free IDs. The
' lookups return clones made by CBoxInfo.Copy, so changing a result leaves the list untouched.
' IsEdited and IsError combine the per-entry EditFlag checks into one answer for the whole list.
Namespace Box
    <Xml.Serialization.XmlType(Namespace:="DataObjectV65.Device.Box")> Public Class CUserBoxList
        Inherits CollectionBase

#Region " Constructor "
        'これが無いとシリアライズできない
        Public Sub New()
            MyBase.New()
        End Sub
#End Region

#Region "IList Add,Remove,IndexOf,Insert,[]"
        Default Public Property Item(ByVal index As Integer) As CBoxInfo
            Get
                Return CType(List.Item(index), CBoxInfo)
            End Get
            Set(ByVal value As CBoxInfo)
                List.Item(index) = value
            End Set
        End Property
        Public Function Add(ByVal value As CBoxInfo) As Integer
            Return List.Add(value)
        End Function
        ''' <summary>
        ''' Matches by reference, not by CBoxInfo.Equals, since that only overloads the typed form;
        ''' Remove and Contains behave the same way.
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
#End Region

#Region " CopyFrom "
        Public Function Copy() As CUserBoxList
            Dim objInfo As New CUserBoxList
            For index As Integer = 0 To Count - 1
                objInfo.Add(Item(index).Copy)
            Next
            Return objInfo
        End Function
#End Region

#Region " EqualsList "
        Public Overloads Function Equals(ByVal objInfo As CUserBoxList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Count Then
                Return False
            End If

            For iCnt As Integer = 0 To Count - 1
                If Not objInfo.Item(iCnt).Equals(Item(iCnt)) Then
                    Return False
                End If
            Next iCnt

            Return True
        End Function
#End Region

        ''' <summary>
        ''' Scans candidate IDs from 1 to 10000 upward and skips any ID used by an entry here or
        ''' listed in BulletinBoardBoxIDList; it stops once MaxCount IDs are collected, and returns
        ''' them as Long values. Every BoxID must convert with Convert.ToInt64. The bulletin board
        ''' list must hold Long values to be matched, since a boxed Integer never equals a Long.
        ''' Example: BoxIDs "1" and "3", bulletin list {2L} and MaxCount 2 give {4, 5}. A MaxCount
        ''' of 0 or less still returns one ID, because the count check comes after the add.
        ''' </summary>
        Public Function GetEmptyBoxId(ByVal MaxCount As Integer, ByVal BulletinBoardBoxIDList As ArrayList) As ArrayList
            Dim NumList As New ArrayList
            For iCnt As Integer = 0 To Count - 1
                NumList.Add(Convert.ToInt64(Item(iCnt).BoxID))
            Next
            Dim iEmptyBox As New ArrayList

            ' When the range runs out, fewer than MaxCount IDs come back.
            For iCnt As Long = 1 To 10000
                If NumList.Contains(iCnt) Then
                    Continue For
                End If
                If BulletinBoardBoxIDList.Contains(iCnt) Then
                    Continue For
                End If
                iEmptyBox.Add(iCnt)
                If iEmptyBox.Count >= MaxCount Then
                    Exit For
                End If
            Next iCnt

            Return iEmptyBox
        End Function

#Region " Item "
        ''' <summary>
        ''' Nothing, empty or "0" means no box and returns Nothing, as does a failed search. The
        ''' first entry whose BoxID matches exactly is returned as a copy.
        ''' </summary>
        Public Function ItemByBoxId(ByVal boxID As String) As CBoxInfo
            If boxID Is Nothing OrElse "".Equals(boxID) OrElse "0".Equals(boxID) Then
                Return Nothing
            End If

            For Each boxInfo As CBoxInfo In List
                If boxID.Equals(boxInfo.BoxID) Then
                    Return boxInfo.Copy()
                End If
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' Nothing, empty or "0" returns Nothing, while a valid name with no boxes returns an empty
        ''' list, so callers see two different "none" results. Entries match on CreateInf.UserName
        ''' and are added as copies in list order.
        ''' </summary>
        Public Function ItemByOwner(ByVal ownerUserName As String) As CUserBoxList
            If ownerUserName Is Nothing OrElse "".Equals(ownerUserName) OrElse "0".Equals(ownerUserName) Then
                Return Nothing
            End If

            Dim infoList As New CUserBoxList
            For Each boxInfo As CBoxInfo In List
                If ownerUserName.Equals(boxInfo.CreateInf.UserName) Then
                    infoList.Add(boxInfo.Copy())
                End If
            Next
            Return infoList
        End Function
        ''' <summary>
        ''' Follows the same rules as ItemByOwner but matches on TrackID. Nothing stops entries from
        ''' sharing a TrackID, so the result is a list.
        ''' </summary>
        Public Function ItemByTrackID(ByVal trackID As String) As CUserBoxList
            If trackID Is Nothing OrElse "".Equals(trackID) OrElse "0".Equals(trackID) Then
                Return Nothing
            End If

            Dim infoList As New CUserBoxList
            For Each boxInfo As CBoxInfo In List
                If trackID.Equals(boxInfo.TrackID) Then
                    infoList.Add(boxInfo.Copy())
                End If
            Next
            Return infoList
        End Function
#End Region

#Region "IsEdited"
        ''' <summary>
        ''' True as soon as one entry is Modified, Appended or Deleted; an empty list gives False.
        ''' </summary>
        Public Function IsEdited() As Boolean
            For iCnt As Integer = 0 To Count() - 1
                If Item(iCnt).IsEdited() Then
                    Return True
                End If
            Next
            Return False
        End Function
#End Region

#Region "IsError"
        ''' <summary>
        ''' True as soon as one entry carries an error flag; an empty list gives False.
        ''' </summary>
        Public Function IsError() As Boolean
            For iCnt As Integer = 0 To Count() - 1
                If Item(iCnt).IsError() Then
                    Return True
                End If
            Next
            Return False
        End Function
#End Region

    End Class
End Namespace
