' Holds CBoxInfo entries as a typed list over CollectionBase and answers queries about them. The
' typed members pass straight through to the inner List. Copy and the ItemBy lookups build new
' lists from each item's Copy, so callers get what Copy returns rather than the stored entries.
' GetEmptyBoxId merges the stored box IDs with a second ID list to find free numbers. IsEdited and
' IsError report whether any one entry is flagged.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Box

Namespace Box

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.Box")> _
     Public Class CUserBoxList
        Inherits CollectionBase

        ''' <summary>
        ''' Typed indexer over the inner List. Together with Add, it is what XmlSerializer uses to
        ''' read and write the elements of this collection type.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CBoxInfo
            Get
                Return CType(Me.List(index), CBoxInfo)
            End Get
            Set(ByVal Value As CBoxInfo)
                Me.List(index) = Value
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

        ''' <summary>
        ''' Builds a new list from each item's Copy, keeping the same order; an empty list gives an
        ''' empty copy.
        ''' </summary>
        Public Function Copy() As CUserBoxList
            Dim objInfo As New CUserBoxList
            For i As Integer = 0 To Me.Count - 1
                objInfo.Add(Me.Item(i).Copy())
            Next

            Return objInfo
        End Function

        ''' <summary>
        ''' Order matters: lists holding equal boxes in a different order compare unequal. Nothing
        ''' or a different Count returns False before any item is read, and the loop stops at the
        ''' first pair that differs.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CUserBoxList) As Boolean
            Dim objResult As Boolean

            If objInfo Is Nothing Then
                objResult = False
            ElseIf objInfo.Count <> Me.Count Then
                objResult = False
            Else
                For i As Integer = 0 To Me.Count - 1
                    If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                        objResult = False
                        GoTo Finish
                    End If
                Next
                objResult = True
            End If

Finish:
            Return objResult
        End Function

        'Empty box IDの最大MaxCount個のリストを返す
        Public Function GetEmptyBoxId(ByVal MaxCount As Integer, _
                                      ByVal BulletinBoardBoxIDList As System.Collections.ArrayList) As System.Collections.ArrayList

            ' IDs are widened to Int64 so they match the Int64 loop counter in ArrayList.Contains,
            ' which compares boxed values by type as well as value. For the same reason,
            ' BulletinBoardBoxIDList must hold Int64 values for its entries to be skipped, and it
            ' must not be Nothing.
            Dim boxIDList As New System.Collections.ArrayList

            For i As Integer = 0 To Me.Count - 1
                boxIDList.Add(System.Convert.ToInt64(Me.Item(i).BoxID))
            Next

            Dim emptyIDList As New System.Collections.ArrayList

            ' Scans 1 to 10000 in rising order, so the smallest free IDs come first. For example,
            ' stored IDs 1, 2 and 4, a bulletin list of {3} and MaxCount 2 give 5 and 6. If fewer
            ' free IDs exist, the list comes back shorter, possibly empty.
            For i64 As Int64 = 1 To 10000
                If boxIDList.Contains(i64) = False Then
                    If BulletinBoardBoxIDList.Contains(i64) = False Then
                        emptyIDList.Add(i64)
                        ' The count is checked only after adding, so a MaxCount of 1, 0 or below
                        ' still returns one ID when one is free.
                        If emptyIDList.Count >= MaxCount Then Exit For
                    End If
                End If
            Next

            Return emptyIDList
        End Function

        Public Function ItemByBoxId(ByVal boxID As String) As CBoxInfo
            Dim objResult As CBoxInfo

            ' Nothing, an empty string and "0" all count as no box and return Nothing, as does an
            ' ID with no match.
            If boxID Is Nothing OrElse _
               "".Equals(boxID) = True OrElse _
               "0".Equals(boxID) = True Then

                objResult = Nothing
            Else
                For Each objInfo As CBoxInfo In Me.List
                    ' String.Equals is an exact, case-sensitive match, and the first matching
                    ' entry in list order wins.
                    If boxID.Equals(objInfo.BoxID) = True Then
                        objResult = objInfo.Copy()
                        GoTo Finish
                    End If
                Next

                objResult = Nothing
            End If

Finish:
            Return objResult
        End Function

        Public Function ItemByOwner(ByVal ownerUserName As String) As CUserBoxList
            Dim objResult As CUserBoxList

            ' Invalid owner input returns Nothing, while a valid name with no matches returns an
            ' empty list, so callers must test for both.
            If ownerUserName Is Nothing OrElse _
               "".Equals(ownerUserName) = True OrElse _
               "0".Equals(ownerUserName) = True Then

                objResult = Nothing
            Else
                objResult = New CUserBoxList

                For Each objInfo As CBoxInfo In Me.List
                    ' Every entry's CreateInf must be set, since its UserName is read for each
                    ' item in the list.
                    If ownerUserName.Equals(objInfo.CreateInf.UserName) = True Then
                        objResult.Add(objInfo.Copy())
                    End If
                Next
            End If

            Return objResult
        End Function

        Public Function ItemByTrackID(ByVal trackID As String) As CUserBoxList
            Dim objResult As CUserBoxList

            If trackID Is Nothing OrElse _
               "".Equals(trackID) = True OrElse _
               "0".Equals(trackID) = True Then

                objResult = Nothing
            Else
                objResult = New CUserBoxList

                For Each objInfo As CBoxInfo In Me.List
                    If trackID.Equals(objInfo.TrackID) = True Then
                        objResult.Add(objInfo.Copy())
                    End If
                Next
            End If

            Return objResult
        End Function

        ''' <summary>
        ''' Returns True as soon as any entry reports IsEdited; an empty list returns False.
        ''' </summary>
        Public Function IsEdited() As Boolean
            Dim objResult As Boolean

            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).IsEdited() = True Then
                    objResult = True
                    GoTo Finish
                End If
            Next

            objResult = False

Finish:
            Return objResult
        End Function

        ''' <summary>
        ''' Same scan as IsEdited, using each entry's IsError.
        ''' </summary>
        Public Function IsError() As Boolean
            Dim objResult As Boolean

            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).IsError() = True Then
                    objResult = True
                    GoTo Finish
                End If
            Next

            objResult = False

Finish:
            Return objResult
        End Function

    End Class

End Namespace
