' A CollectionBase list of CBoxInfo with the same typed wrappers, Copy and positional Equals as
' the relay list. It adds lookups and an ID allocator. The lookups return the result of each
' matching element's Copy rather than the stored element. GetEmptyBoxId scans the numbers 1 to
' 10000 for IDs used neither by the list nor by the bulletin board list. IsEdited and IsError
' report whether any element is flagged.
Namespace Box
    <System.Xml.Serialization.XmlType(Namespace := "DataObjectV71.Device.Box")> Public Class CUserBoxList
        Inherits CollectionBase

        Default Public Property Item(ByVal index As Integer) As CBoxInfo
            Get
                Return CType(MyBase.List.Item(index), CBoxInfo)
            End Get
            Set(ByVal Value As CBoxInfo)
                MyBase.List.Item(index) = CType(Value, CBoxInfo)
            End Set
        End Property

        Public Function Add(ByVal value As CBoxInfo) As Integer
            Return MyBase.List.Add(value)
        End Function
        Public Function IndexOf(ByVal value As CBoxInfo) As Integer
            Return MyBase.List.IndexOf(value)
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As CBoxInfo)
            MyBase.List.Insert(index, value)
        End Sub
        Public Sub Remove(ByVal value As CBoxInfo)
            MyBase.List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As CBoxInfo) As Boolean
            Return MyBase.List.Contains(value)
        End Function

        Public Function Copy() As CUserBoxList
            Dim obj As CUserBoxList
            Dim lp As Integer

            obj = New CUserBoxList()
            For lp = 0 To Me.Count - 1 Step 1
                obj.Add(Me.Item(lp).Copy())
            Next

            Return obj
        End Function

        Public Overloads Function Equals(ByVal objInfo As CUserBoxList) As Boolean
            Dim lp As Integer

            If objInfo Is Nothing Then Return False

            If objInfo.Count <> Me.Count Then Return False
            For lp = 0 To Me.Count - 1 Step 1
                If objInfo.Item(lp).Equals(Me.Item(lp)) = False Then Return False
            Next

            Return True
        End Function

        ''' <summary>
        ''' Example: with BoxIDs "1", "2" and "4", a bulletin list holding 3L, and MaxCount 2, the
        ''' result is 5 and 6. If fewer than MaxCount numbers are free, the list is shorter and may
        ''' be empty. A MaxCount of 0 or less still returns one number, because the limit is checked
        ''' only after an add.
        ''' </summary>
        Public Function GetEmptyBoxId(ByVal MaxCount As Integer, ByVal BulletinBoardBoxIDList As ArrayList) As System.Collections.ArrayList
            Dim boxIdList As ArrayList
            Dim lp As Integer
            Dim num As Long

            boxIdList = New ArrayList
            For lp = 0 To Me.Count - 1
                ' Convert.ToInt64 throws FormatException for a non-numeric BoxID. Converting to
                ' Long lets Contains match the boxed Long candidates.
                boxIdList.Add(Convert.ToInt64(Me.Item(lp).BoxID))
            Next

            'empty boxIDList
            Dim re As ArrayList
            re = New ArrayList
            num = 1
            Do
                ' ArrayList.Contains compares boxed values with Equals, so BulletinBoardBoxIDList
                ' must hold Long values; a boxed Integer 3 does not equal a boxed Long 3.
                If boxIdList.Contains(num) = False AndAlso BulletinBoardBoxIDList.Contains(num) = False Then
                    '既に存在するBoxID でなく掲示板に使用するBoxIDでない場合に
                    re.Add(num)
                    If re.Count >= MaxCount Then
                        Exit Do
                    End If
                End If

                num = num + 1
            Loop While num <= 10000


            Return re
        End Function
        Public Function ItemByBoxId(ByVal boxID As String) As CBoxInfo
            ' Nothing, "" and "0" give Nothing at once. Matching is ordinal, so "01" does not find
            ' BoxID "1", and only the first match is returned.
            If boxID Is Nothing OrElse "".Equals(boxID) = True OrElse "0".Equals(boxID) = True Then Return Nothing

            For Each boxInf As CBoxInfo In MyBase.List
                If boxID.Equals(boxInf.BoxID) = True Then
                    Return boxInf.Copy
                End If
            Next

            Return Nothing
        End Function
        Public Function ItemByOwner(ByVal ownerUserName As String) As CUserBoxList
            Dim re As CUserBoxList
            Dim boxInf As CBoxInfo

            ' An invalid owner gives Nothing, but a valid owner with no boxes gives an empty list,
            ' so callers must handle both. Matching uses each element's CreateInf.UserName.
            If ownerUserName Is Nothing OrElse "".Equals(ownerUserName) = True OrElse "0".Equals(ownerUserName) = True Then Return Nothing

            re = New CUserBoxList
            For Each boxInf In MyBase.List
                If ownerUserName.Equals(boxInf.CreateInf.UserName) = True Then
                    re.Add(boxInf.Copy)
                End If
            Next
            Return re
        End Function
        Public Function ItemByTrackID(ByVal trackID As String) As CUserBoxList
            Dim re As CUserBoxList
            Dim boxInf As CBoxInfo

            ' The same rules as ItemByOwner apply, matched against TrackID. Every match is added,
            ' in list order.
            If trackID Is Nothing OrElse "".Equals(trackID) = True OrElse "0".Equals(trackID) = True Then Return Nothing

            re = New CUserBoxList
            For Each boxInf In MyBase.List
                If trackID.Equals(boxInf.TrackID) = True Then
                    re.Add(boxInf.Copy)
                End If
            Next
            Return re
        End Function

        ''' <summary>
        ''' Returns True as soon as one element reports an edit; an empty list gives False.
        ''' </summary>
        Public Function IsEdited() As Boolean
            Dim lp As Integer

            For lp = 0 To Me.Count - 1 Step 1
                If Me.Item(lp).IsEdited() = True Then
                    Return True
                End If
            Next


            Return False
        End Function
        ''' <summary>
        ''' Applies the same any-element rule as IsEdited, using each element's IsError.
        ''' </summary>
        Public Function IsError() As Boolean
            Dim lp As Integer

            For lp = 0 To Me.Count - 1 Step 1
                If Me.Item(lp).IsError() = True Then
                    Return True
                End If
            Next


            Return False
        End Function

    End Class
End Namespace
