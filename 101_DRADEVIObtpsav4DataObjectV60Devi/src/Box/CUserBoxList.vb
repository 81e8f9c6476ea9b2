' Keeps CBoxInfo entries with the same Copy and Equals as the other box lists, and adds lookups
' and a free-id search. The lookups return copies, so callers cannot change stored entries through
' them. GetEmptyBoxId parses every stored BoxID and scans 1 to 10000 for numbers used neither here
' nor in a given list. IsEdited and IsError report whether any entry is in that state.
Imports System.Xml.Serialization

Namespace Box
<XmlType(Namespace := "DataObjectV60.Device.Box")> _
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
        Return List.Contains(value)
    End Function

    Public Function Copy() As CUserBoxList
        Dim tmpCopy As New CUserBoxList()
        For i As Integer = 0 To Me.Count - 1
            tmpCopy.Add(Me(i).Copy())
        Next
        Return tmpCopy
    End Function

    Public Function Equals(ByVal objInfo As CUserBoxList) As Boolean
        If objInfo Is Nothing Then
            Return False
        End If
        If objInfo.Count <> Me.Count Then
            Return False
        End If
        For i As Integer = 0 To Me.Count - 1
            If Not objInfo(i).Equals(Me(i)) Then
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Returns up to MaxCount free numbers as Long, lowest first, and fewer or none if the range
    ''' runs out. Example: stored ids "1", "2", "4", a bulletin-board list holding 3L and MaxCount 2
    ''' give 5 and 6. The count is tested only after an add, so a MaxCount of 0 or less still
    ''' returns one number.
    ''' </summary>
    Public Function GetEmptyBoxId(ByVal MaxCount As Integer, ByVal BulletinBoardBoxIDList As ArrayList) As ArrayList
        Dim usedIdList As New ArrayList()
        Dim emptyIdList As ArrayList
        Dim i As Integer
        Dim boxNo As Long

        For i = 0 To Me.Count - 1
            ' Convert.ToInt64 throws FormatException on an empty or non-numeric BoxID, so every
            ' stored box needs a numeric id here.
            usedIdList.Add(Convert.ToInt64(Me(i).BoxID))
        Next

        emptyIdList = New ArrayList()
        boxNo = 1
        Do
            ' ArrayList.Contains uses boxed equality, so BulletinBoardBoxIDList must hold Long
            ' values: an Integer 3 or a string "3" never matches 3L.
            If Not usedIdList.Contains(boxNo) AndAlso Not BulletinBoardBoxIDList.Contains(boxNo) Then
                emptyIdList.Add(boxNo)
                If emptyIdList.Count >= MaxCount Then
                    Exit Do
                End If
            End If
            boxNo += 1
        Loop While boxNo <= 10000

        Return emptyIdList
    End Function

    Public Function ItemByBoxId(ByVal boxID As String) As CBoxInfo
        ' Nothing, "" and "0" return Nothing without searching. Otherwise the first exact match is
        ' returned as a copy, or Nothing if no box matches.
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

    Public Function ItemByOwner(ByVal ownerUserName As String) As CUserBoxList
        ' An invalid name returns Nothing, but a valid name with no boxes returns an empty list,
        ' so callers must handle both results.
        If ownerUserName Is Nothing OrElse "".Equals(ownerUserName) OrElse "0".Equals(ownerUserName) Then
            Return Nothing
        End If

        Dim result As New CUserBoxList()
        For Each boxInfo As CBoxInfo In List
            If ownerUserName.Equals(boxInfo.CreateInf.UserName) Then
                result.Add(boxInfo.Copy())
            End If
        Next

        Return result
    End Function

    Public Function ItemByTrackID(ByVal trackID As String) As CUserBoxList
        ' Same guard and result rules as ItemByOwner, matching on TrackID instead.
        If trackID Is Nothing OrElse "".Equals(trackID) OrElse "0".Equals(trackID) Then
            Return Nothing
        End If

        Dim result As New CUserBoxList()
        For Each boxInfo As CBoxInfo In List
            If trackID.Equals(boxInfo.TrackID) Then
                result.Add(boxInfo.Copy())
            End If
        Next

        Return result
    End Function

    ''' <summary>
    ''' An empty list reports False here and in IsError.
    ''' </summary>
    Public Function IsEdited() As Boolean
        For i As Integer = 0 To Me.Count - 1
            If Me(i).IsEdited() Then
                Return True
            End If
        Next
        Return False
    End Function

    Public Function IsError() As Boolean
        For i As Integer = 0 To Me.Count - 1
            If Me(i).IsError() Then
                Return True
            End If
        Next
        Return False
    End Function

End Class
End Namespace
