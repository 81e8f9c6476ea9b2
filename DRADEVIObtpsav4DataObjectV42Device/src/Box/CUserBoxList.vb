' A typed CollectionBase list of CBoxInfo with the usual list members plus lookups. GetEmptyBoxId
' gathers the numeric IDs used here and the bulletin board IDs passed in, then scans upward from 1
' for unused ones. ItemByBoxId, ItemByOwner and ItemByTrackID match by exact string and return
' each match's Copy rather than the stored element.
Namespace Box
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV42.Device.Box")> _
Public Class CUserBoxList
    Inherits CollectionBase

    Public Sub New()

    End Sub

    Default Public Property Item(ByVal index As Integer) As CBoxInfo
        Get
            Return CType(List(index), CBoxInfo)
        End Get
        Set(ByVal Value As CBoxInfo)
            List(index) = Value
        End Set
    End Property


    Public Function Add(ByVal value As CBoxInfo) As Integer
        Return List.Add(value)
    End Function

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
        Contains = List.Contains(value)
    End Function


    Public Function Copy() As CUserBoxList
        Dim list As New CUserBoxList
        For index As Integer = 0 To Count - 1
            list.Add(Item(index).Copy)
        Next
        Return list
    End Function


    Public Overloads Function Equals(ByVal objInfo As CUserBoxList) As Boolean
        If objInfo Is Nothing Then Return False

        If objInfo.Count <> Count Then Return False

        For index As Integer = 0 To Count - 1
            If Not objInfo.Item(index).Equals(Item(index)) Then Return False
        Next

        Return True
    End Function

    ''' <summary>
    ''' Returns up to MaxCount Long IDs in ascending order, between 1 and 10000, that are absent
    ''' from both lists; fewer come back if the range runs out. BulletinBoardBoxIDList must hold
    ''' Long values, because a boxed Integer never equals a boxed Long in Contains. Example: user
    ''' IDs 1, 2 and 4, bulletin ID 3 and MaxCount 2 give 5 and 6. MaxCount is checked only after an
    ''' add, so a value of 0 or less still returns one ID.
    ''' </summary>
    Public Function GetEmptyBoxId(ByVal MaxCount As Integer, ByVal BulletinBoardBoxIDList As ArrayList) As ArrayList
        Dim BoxIDList As New ArrayList

        For index As Integer = 0 To Count - 1
            ' Convert.ToInt64 throws when a BoxID cannot be converted, so one malformed ID stops
            ' the whole search.
            BoxIDList.Add(Convert.ToInt64(Item(index).BoxID))
        Next

        Dim EmptyBoxIDList As New ArrayList

        For i As Long = 1 To 10000

            If Not BoxIDList.Contains(i) AndAlso Not BulletinBoardBoxIDList.Contains(i) Then
                EmptyBoxIDList.Add(i)
                If EmptyBoxIDList.Count >= MaxCount Then
                    Exit For
                End If
            End If

        Next

        Return EmptyBoxIDList
    End Function

    Public Function ItemByBoxId(ByVal boxID As String) As CBoxInfo

        ' Nothing, an empty string and "0" return Nothing, the same result as no match. Otherwise
        ' the first element whose BoxID equals boxID ordinally is returned as a Copy.
        If boxID Is Nothing OrElse "".Equals(boxID) OrElse "0".Equals(boxID) Then Return Nothing
        For Each CBoxInfo As CBoxInfo In list
            If boxID.Equals(CBoxInfo.BoxID) Then
                Return CBoxInfo.Copy
            End If
        Next
        Return Nothing
    End Function

    Public Function ItemByOwner(ByVal ownerUserName As String) As CUserBoxList
        ' Invalid names return Nothing, while a valid name with no owned boxes returns an empty
        ' list, so callers can tell the two apart.
        If ownerUserName Is Nothing OrElse "".Equals(ownerUserName) OrElse "0".Equals(ownerUserName) Then Return Nothing
        Dim result As New CUserBoxList
        For Each CBoxInfo As CBoxInfo In list
            If ownerUserName.Equals(CBoxInfo.CreateInf.UserName) Then
                result.Add(CBoxInfo.Copy)
            End If
        Next
        Return result
    End Function

    Public Function ItemByTrackID(ByVal trackID As String) As CUserBoxList
        If trackID Is Nothing OrElse "".Equals(trackID) OrElse "0".Equals(trackID) Then Return Nothing
        Dim result As New CUserBoxList
        For Each CBoxInfo As CBoxInfo In list
            If trackID.Equals(CBoxInfo.TrackID) Then
                result.Add(CBoxInfo.Copy)
            End If
        Next
        Return result
    End Function


End Class
End Namespace
