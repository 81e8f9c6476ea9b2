' Keeps an ordered list of CBoxInfo entries on top of CollectionBase, with typed wrappers over its
' inner List and lookups by box ID, owner user name and track ID. Each lookup returns the result
' of Copy on the matching entries rather than the stored objects. GetEmptyBoxId picks unused
' numeric box IDs, skipping the IDs already in the list and those passed in by the caller.
' IsEdited and IsError report whether any entry reports the same.
Imports System.Xml.Serialization

Namespace Box
    <XmlTypeAttribute([Namespace]:="DataObjectV70.Device.Box")> _
    Public Class CUserBoxList
        Inherits CollectionBase

        Default Public Property Item(ByVal index As Integer) As CBoxInfo
            Get
                Return CType(List(index), CBoxInfo)
            End Get
            Set(ByVal Value As CBoxInfo)
                List(index) = Value
            End Set
        End Property
        '***************************************************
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
            Copy = New CUserBoxList
            For intIdx As Integer = 0 To Me.Count - 1
                Copy.Add(Me.Item(intIdx).Copy)
            Next
        End Function

        ''' <summary>
        ''' Order matters, so lists holding the same entries in a different order compare unequal.
        ''' Each pair is compared through the Equals of the other list's item.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CUserBoxList) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For intIdx As Integer = 0 To Me.Count - 1
                If objInfo.Item(intIdx).Equals(Me.Item(intIdx)) = False Then
                    Return False
                End If
            Next
            Return True
        End Function

        ''' <summary>
        ''' The method scans the candidates 1 to 10000 in ascending order and collects each one that
        ''' is neither an existing box ID nor in BulletinBoardBoxIDList. For example, with existing
        ''' IDs 1, 2 and 4, a bulletin list holding 3 and a MaxCount of 2, it returns 5 and 6. It
        ''' returns fewer than MaxCount IDs when the range runs out.
        ''' </summary>
        Public Function GetEmptyBoxId(ByVal MaxCount As Integer, _
                                      ByVal BulletinBoardBoxIDList As Collections.ArrayList) As Collections.ArrayList
            Dim ExistedBoxID As New Collections.ArrayList
            For intIdx As Integer = 0 To Me.Count - 1
                ' Existing IDs are converted to Int64 so that ArrayList.Contains, which compares
                ' boxed values by Equals, can match the Long loop counter. For the same reason,
                ' entries in BulletinBoardBoxIDList match only if they are boxed Long values, not
                ' Integer. A BoxID that is not a number makes Convert.ToInt64 throw.
                ExistedBoxID.Add(Convert.ToInt64(Me.Item(intIdx).BoxID))
            Next
            GetEmptyBoxId = New Collections.ArrayList
            For lngIdx As Long = 1 To 10000
                If ExistedBoxID.Contains(lngIdx) = False AndAlso _
                    BulletinBoardBoxIDList.Contains(lngIdx) = False Then
                    GetEmptyBoxId.Add(lngIdx)
                    ' The count is checked only after an ID has been added, so a MaxCount of zero
                    ' or less still returns one ID.
                    If GetEmptyBoxId.Count >= MaxCount Then
                        Exit Function
                    End If
                End If
            Next
        End Function

        Public Function ItemByBoxId(ByVal boxID As String) As CBoxInfo
            ' Nothing, an empty string and "0" all mean no box and return Nothing without
            ' scanning. Matching is ordinal on the text, so "7" does not find a box stored as
            ' "07", and only the first match is returned.
            If boxID Is Nothing OrElse "".Equals(boxID) OrElse "0".Equals(boxID) Then Return Nothing
            For Each aBoxInfo As CBoxInfo In List
                If boxID.Equals(aBoxInfo.BoxID) Then
                    Return aBoxInfo.Copy
                End If
            Next
            Return Nothing
        End Function

        Public Function ItemByOwner(ByVal ownerUserName As String) As CUserBoxList
            ' A blank or "0" owner returns Nothing, while a valid name that owns no boxes returns
            ' an empty list, so callers must handle both results.
            If ownerUserName Is Nothing OrElse "".Equals(ownerUserName) OrElse "0".Equals(ownerUserName) Then Return Nothing
            Dim retBoxList As New CUserBoxList
            For Each aBoxInfo As CBoxInfo In List
                If ownerUserName.Equals(aBoxInfo.CreateInf.UserName) Then
                    retBoxList.Add(aBoxInfo.Copy)
                End If
            Next
            Return retBoxList
        End Function

        '+++++++++++++++++++++++++++++++++++++++
        Public Function ItemByTrackID(ByVal trackID As String) As CUserBoxList
            If trackID Is Nothing OrElse "".Equals(trackID) OrElse "0".Equals(trackID) Then Return Nothing
            Dim retBoxList As New CUserBoxList
            For Each aBoxInfo As CBoxInfo In List
                If trackID.Equals(aBoxInfo.TrackID) Then
                    retBoxList.Add(aBoxInfo.Copy)
                End If
            Next
            Return retBoxList
        End Function
        '***************************************************
        Public Function IsEdited() As Boolean
            ' Stops at the first entry that reports being edited; an empty list gives False.
            For ii As Integer = 0 To Count - 1
                If Item(ii).IsEdited() Then
                    Return True
                End If
            Next ii
            Return False
        End Function
        '***************************************************
        Public Function IsError() As Boolean
            ' Stops at the first entry that reports an error; an empty list gives False.
            For ii As Integer = 0 To Count - 1
                If Item(ii).IsError() Then
                    Return True
                End If
            Next ii
            Return False
        End Function
        '***************************************************
    End Class
End Namespace
