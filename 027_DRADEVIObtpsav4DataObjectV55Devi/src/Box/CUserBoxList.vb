' Holds a list of CBoxInfo entries on CollectionBase, with typed wrappers that pass straight
' through to the inner IList. Copy and the three ItemBy lookups return new objects built by each
' entry's own Copy, so changing a returned entry leaves this list unchanged. GetEmptyBoxId reads
' every stored BoxID as an Int64 and returns the lowest numbers from 1 to 10000 that neither this
' list nor a second given list uses. IsEdited and IsError answer True as soon as one entry does,
' and False for an empty list.
Namespace Box
	''' <summary>
	''' ƒ†[ƒUƒ{ƒbƒNƒX‚ÌƒŠƒXƒg
	''' </summary>
	''' <remarks>
	''' </remarks>
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV55.Device.Box")>
	Public Class CUserBoxList
		Inherits CollectionBase
		Default Public Property Item(ByVal index As Integer) As CBoxInfo
			Get
				' An element of another type put in through the untyped IList makes DirectCast
				' raise InvalidCastException here.
				Return DirectCast(Me.List(index), CBoxInfo)
			End Get
			Set(ByVal value As CBoxInfo)
				Me.List(index) = value
			End Set
		End Property

		Public Function Add(ByVal value As CBoxInfo) As Integer
			Return Me.List.Add(value)
		End Function

		Public Function IndexOf(ByVal value As CBoxInfo) As Integer
			Return Me.List.IndexOf(value)
		End Function

		Public Sub Insert(ByVal index As Integer, ByVal value As CBoxInfo)
			Me.List.Insert(index, value)
		End Sub

		Public Sub Remove(ByVal value As CBoxInfo)
			Me.List.Remove(value)
		End Sub

		Public Function Contains(ByVal value As CBoxInfo) As Boolean
			Return Me.List.Contains(value)
		End Function

        Public Function Copy() As CUserBoxList
            Dim objInfo As New CUserBoxList()
            For i = 0 To Me.Count - 1
                objInfo.Add(Me(i).Copy())
            Next

            Return objInfo
        End Function

        ''' <summary>
        ''' Because this is an overload, it runs only when the argument is typed CUserBoxList; a
        ''' call through Object gets reference equality. Order counts, so the same entries in a
        ''' different order compare unequal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CUserBoxList) As Boolean
            Dim i As Integer
            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For i = 0 To Me.Count - 1
                If objInfo(i).Equals(Me(i)) = False Then Return False
            Next

            Return True
        End Function

        ''' <summary>
        ''' Example: BoxIDs "1" and "3", with the second list holding 2L and MaxCount 2, give 4 and
        ''' 5. The count is checked only after an add, so a MaxCount of 0 or less still returns one
        ''' number. Fewer than MaxCount come back when the range 1 to 10000 runs out.
        ''' </summary>
        Public Function GetEmptyBoxId(ByVal MaxCount As Integer, ByVal BulletinBoardBoxIDList As ArrayList) As ArrayList

            Dim AllUserBoxBoxList As New ArrayList
            Dim RetList As New ArrayList
            For i = 0 To Me.Count - 1
                AllUserBoxBoxList.Add(Convert.ToInt64(Me(i).BoxID))
            Next
            ' i is Int64 so that its boxed values match the Int64 entries under
            ' ArrayList.Contains; an Int32 2 in the second list would not match.
            For i As Int64 = 1 To 10000
                If AllUserBoxBoxList.Contains(i) = False AndAlso _
                        BulletinBoardBoxIDList.Contains(i) = False Then
                    RetList.Add(i)
                    If RetList.Count >= MaxCount Then
                        Exit For
                    End If
                End If
            Next

            Return RetList

        End Function

		Public Function ItemByBoxId(ByVal boxID As String) As CBoxInfo
			' Nothing, "" and "0" all count as no box. Matching is exact and case-sensitive, and
			' only the first matching entry is copied and returned.
			If Nothing Is boxID OrElse "".Equals(boxID) OrElse "0".Equals(boxID) Then
				Return Nothing
			End If

			For Each info As CBoxInfo In Me.List
				If boxID.Equals(info.BoxID) Then
					Return info.Copy()
				End If
			Next

			Return Nothing
		End Function

		Public Function ItemByOwner(ByVal ownerUserName As String) As CUserBoxList
			' The blank keys give Nothing, while no match gives an empty list, so callers must
			' handle both. ItemByTrackID behaves the same way.
			If Nothing Is ownerUserName OrElse "".Equals(ownerUserName) OrElse "0".Equals(ownerUserName) Then
				Return Nothing
			End If

            Dim objInfo As New CUserBoxList()
			For Each info As CBoxInfo In Me.List
				If ownerUserName.Equals(info.CreateInf.UserName) Then
					objInfo.Add(info.Copy())
				End If
			Next

			Return objInfo
		End Function
		Public Function ItemByTrackID(ByVal trackID As String) As CUserBoxList
			If Nothing Is trackID OrElse "".Equals(trackID) OrElse "0".Equals(trackID) Then
				Return Nothing
			End If

            Dim objInfo As New CUserBoxList()
			For Each info As CBoxInfo In Me.List
				If trackID.Equals(info.TrackID) Then
					objInfo.Add(info.Copy())
				End If
			Next

			Return objInfo
		End Function

        Public Function IsEdited() As Boolean
            For i As Integer = 0 To Count - 1
                If Me(i).IsEdited Then
                    Return True
                End If
            Next

            Return False
        End Function

        Public Function IsError() As Boolean
            For i As Integer = 0 To Count - 1
                If Me(i).IsError Then
                    Return True
                End If
            Next

            Return False
        End Function
    End Class
End Namespace
