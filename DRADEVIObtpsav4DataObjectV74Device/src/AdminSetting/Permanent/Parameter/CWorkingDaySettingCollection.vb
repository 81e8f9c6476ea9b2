' Keeps an ordered, typed list of working days on top of CollectionBase and derives the range it
' covers from its first and last entries. The range getters assume the list is already in
' chronological order, since they read only the two ends and never sort, and each falls back to a
' fixed value when the list is empty. GetMonthlySetting filters by year and month into a new
' collection of copies.
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' WorkingDaySettingCollection ê›íËÉNÉâÉX
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Permanent.Parameter")> Public Class CWorkingDaySettingCollection
        Inherits CollectionBase

#Region "Methods"
        Default Public Property Item(ByVal index As Integer) As CWorkingDay
            Get
                Return CType(List(index), CWorkingDay)
            End Get
            Set(ByVal Value As CWorkingDay)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CWorkingDay) As Integer
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CWorkingDay) As Integer
            ' Items are found by reference, since CWorkingDay only overloads Equals and the list
            ' calls Equals(Object).
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CWorkingDay)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CWorkingDay)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CWorkingDay) As Boolean
            Return (List.Contains(value))
        End Function

        Public Function Copy() As CWorkingDaySettingCollection
            Dim retObj As New CWorkingDaySettingCollection()

            For i As Integer = 0 To Count - 1 Step 1
                retObj.Add(Me(i).Copy())
            Next

            Return retObj
        End Function

        Public Overloads Function Equals(ByVal objInfo As CWorkingDaySettingCollection) As Boolean
            If (objInfo Is Nothing) Then Return False
            If objInfo.Count <> Count Then Return False

            For i As Integer = 0 To Count - 1 Step 1
                ' Order-sensitive: entries are compared pairwise by position using each day's
                ' content Equals.
                If Not (objInfo(i).Equals(Me(i))) Then Return False
            Next

            Return True
        End Function

        'Add 2009/11/05
        Public Function GetStartYear() As Integer
            'Modify Start 2010/03/12
            If Count = 0 Then
                Return 1990
            End If

            ' Convert.ToInt32 throws FormatException for non-numeric year text and returns 0 for
            ' Nothing.
            Return Convert.ToInt32(Item(0).Year)
        End Function

        Public Function GetEndYear() As Integer
            'Modify Start 2010/03/12
            If Count = 0 Then
                Return 2089
            End If

            ' Reads the last entry rather than searching for the largest year, so the result
            ' depends on the order items were added.
            Return Convert.ToInt32(Item(Count - 1).Year)
        End Function

        Public Function GetStartMonth() As Integer
            'Modify Start 2010/03/12
            If Count = 0 Then
                Return 1
            End If

            Return Convert.ToInt32(Item(0).Month)
        End Function

        Public Function GetEndMonth() As Integer
            'Modify Start 2010/03/12
            If Count = 0 Then
                Return 12
            End If

            Return Convert.ToInt32(Item(Count - 1).Month)
        End Function

        Public Function GetMonthlySetting(ByVal year As Integer, ByVal month As Integer) As CWorkingDaySettingCollection
            Dim retObj As New CWorkingDaySettingCollection
            Dim yearS As String = year.ToString
            ' Matching is exact text against Integer.ToString, so a request for month 3 looks for
            ' "3" and skips an entry stored as "03".
            Dim monthS As String = month.ToString

            For i As Integer = 0 To Count - 1 Step 1
                If Item(i).Year.Equals(yearS) AndAlso _
                    Item(i).Month.Equals(monthS) Then
                    ' Adds copies, so edits to the returned days leave this collection unchanged;
                    ' an unmatched month gives an empty collection, not Nothing.
                    retObj.Add(Item(i).Copy)
                End If
            Next

            Return retObj
        End Function
        'Add 2009/11/05
#End Region

    End Class
End Namespace
