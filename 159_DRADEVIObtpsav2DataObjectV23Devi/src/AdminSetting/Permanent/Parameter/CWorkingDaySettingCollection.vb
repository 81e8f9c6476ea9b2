Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' Typed list of CWorkingDay. The GetStart and GetEnd helpers take the first and last items as
    ''' the range, so items are expected in date order.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CWorkingDaySettingCollection
        Inherits CollectionBase
        ''' <summary>
        ''' Get and set a value related to the given index.
        ''' </summary>
        ''' <param name="index">The given index.</param>
        Default Public Property Item(ByVal index As Integer) As CWorkingDay
            Get
                Return CType(List.Item(index), CWorkingDay)
            End Get
            Set(ByVal Value As CWorkingDay)
                List.Item(index) = Value
            End Set
        End Property
        ''' <summary>
        ''' Add a value in this collection.
        ''' </summary>
        ''' <param name="value">Value to be added.</param> 
        Public Function Add(ByVal value As CWorkingDay) As Integer
            Return List.Add(value)
        End Function
        ''' <summary>
        ''' Get the index of the given value.
        ''' </summary>
        ''' <param name="value">The given value.</param>  
        Public Function IndexOf(ByVal value As CWorkingDay) As Integer
            ' IndexOf, Contains and Remove use Object.Equals. The typed Equals overload on
            ' CWorkingDay does not override it, so only the same instance is found, never an equal
            ' copy.
            Return List.IndexOf(value)
        End Function
        ''' <summary>
        ''' Insert a value in this collection and move all the values after the index one position ahead.
        ''' </summary>
        ''' <param name="index">The index.</param>
        ''' <param name="value">Value to be Inserted.</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CWorkingDay)
            List.Insert(index, value)
        End Sub
        ''' <summary>
        ''' Remove a value in this collection.
        ''' </summary>
        ''' <param name="value">Value to be removed.</param>
        Public Sub Remove(ByVal value As CWorkingDay)
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' Is contains the given value in this collection?
        ''' </summary>
        ''' <param name="value">The given value.</param>
        Public Overloads Function Contains(ByVal value As CWorkingDay) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' Copy this instance.
        ''' </summary>
        Public Function Copy() As CWorkingDaySettingCollection
            Dim objDest As New CWorkingDaySettingCollection()
            For i As Integer = 0 To Me.Count - 1
                ' Each item is copied, so edits to the result never reach this collection.
                objDest.Add(Me(i).Copy)
            Next
            Return objDest
        End Function

        ''' <summary>
        ''' Is equals the specified object information?
        ''' </summary>
        ''' <param name="objInfo">Object information.</param>
        Overloads Function Equals(ByVal objInfo As CWorkingDaySettingCollection) As Boolean

            If objInfo Is Nothing Then Return False
            ' Order matters: two lists with the same dates in a different order are not equal.
            If objInfo.Count <> Me.Count Then Return False

            For i As Integer = 0 To Me.Count - 1
                If objInfo(i).Equals(Me(i)) = False Then Return False
            Next

            Return True
        End Function

        'support for monthly setting UI
        'start year of setting
        Public Function GetStartYear() As Integer

            ' Convert.ToInt32 throws FormatException if the stored Year is not numeric.
            If Count = 0 Then
                ' Returned for an empty list, so callers get a full range instead of an index
                ' error.
                Return 1990
            Else
                'the setting obj is already sorted
                Return Convert.ToInt32(Item(0).Year)
            End If

        End Function

        'end year of setting
        Public Function GetEndYear() As Integer

            ' Convert.ToInt32 throws FormatException if the stored Year is not numeric.
            If Count = 0 Then
                Return 2089
            Else
                'the setting obj is already sorted
                Return Convert.ToInt32(Item(Count - 1).Year)
            End If

        End Function

        'start month of setting
        Public Function GetStartMonth() As Integer

            If Count = 0 Then
                Return 1
            Else
                'the setting obj is already sorted
                Return Convert.ToInt32(Item(0).Month)
            End If

        End Function

        'end month of setting
        Public Function GetEndMonth() As Integer

            If Count = 0 Then
                Return 12
            Else
                'the setting obj is already sorted
                Return Convert.ToInt32(Item(Count - 1).Month)
            End If

        End Function

        'filter the setting according to the monthly selection 
        Public Function GetMonthlySetting(ByVal year As Integer, ByVal month As Integer) As CWorkingDaySettingCollection

            ' An unknown year or month gives an empty collection, not Nothing.
            Dim collReturn As CWorkingDaySettingCollection = New CWorkingDaySettingCollection

            'get the current setting and add them to the collection
            Dim myYear As String = year.ToString()
            ' ToString gives no leading zeros, so stored values must be plain numbers. Month 3
            ' matches "3" but not "03".
            Dim myMonth As String = month.ToString()

            For i As Integer = 0 To Count - 1
                If Item(i).Year.Equals(myYear) AndAlso _
                   Item(i).Month.Equals(myMonth) Then
                    ' Copies are returned, so changes to the filtered result leave this collection
                    ' unchanged.
                    collReturn.Add(Item(i).Copy)
                End If
            Next

            Return collReturn

        End Function
    End Class
End Namespace
