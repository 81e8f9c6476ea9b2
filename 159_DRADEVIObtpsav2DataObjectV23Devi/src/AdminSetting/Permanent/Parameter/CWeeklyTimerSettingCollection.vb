Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' Typed list of weekly timer entries, normally one per weekday, looked up through
    ''' GetItemByWeek.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CWeeklyTimerSettingCollection
        Inherits CollectionBase
        ''' <summary>
        ''' Get and set a value related to the given index.
        ''' </summary>
        ''' <param name="index">The given index.</param>
        Default Public Property Item(ByVal index As Integer) As CWeeklyTimerSetting
            Get
                Return CType(List.Item(index), CWeeklyTimerSetting)
            End Get
            Set(ByVal Value As CWeeklyTimerSetting)
                List.Item(index) = Value
            End Set
        End Property
        ''' <summary>
        ''' Add a value in this collection.
        ''' </summary>
        ''' <param name="value">Value to be added.</param> 
        Public Function Add(ByVal value As CWeeklyTimerSetting) As Integer
            Return List.Add(value)
        End Function
        ''' <summary>
        ''' Get the index of the given value.
        ''' </summary>
        ''' <param name="value">The given value.</param>  
        Public Function IndexOf(ByVal value As CWeeklyTimerSetting) As Integer
            ' Matches by reference only, because CWeeklyTimerSetting's typed Equals does not
            ' override Object.Equals.
            Return List.IndexOf(value)
        End Function
        ''' <summary>
        ''' Insert a value in this collection and move all the values after the index one position ahead.
        ''' </summary>
        ''' <param name="index">The index.</param>
        ''' <param name="value">Value to be Inserted.</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CWeeklyTimerSetting)
            List.Insert(index, value)
        End Sub
        ''' <summary>
        ''' Remove a value in this collection.
        ''' </summary>
        ''' <param name="value">Value to be removed.</param>
        Public Sub Remove(ByVal value As CWeeklyTimerSetting)
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' Is contains the given value in this collection?
        ''' </summary>
        ''' <param name="value">The given value.</param>
        Public Overloads Function Contains(ByVal value As CWeeklyTimerSetting) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' Copy this instance.
        ''' </summary>
        Public Function Copy() As CWeeklyTimerSettingCollection
            Dim objDest As New CWeeklyTimerSettingCollection()
            For i As Integer = 0 To Me.Count - 1
                ' Deep copy through CWeeklyTimerSetting.Copy, including both time objects.
                objDest.Add(Me(i).Copy)
            Next
            Return objDest
        End Function

        ''' <summary>
        ''' Is equals the specified object information?
        ''' </summary>
        ''' <param name="objInfo">Object information.</param>
        Overloads Function Equals(ByVal objInfo As CWeeklyTimerSettingCollection) As Boolean

            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False

            For i As Integer = 0 To Me.Count - 1
                ' Positional comparison: the same days in another order are not equal.
                If objInfo(i).Equals(Me(i)) = False Then Return False
            Next

            Return True
        End Function

        ''' <summary>
        ''' Returns the stored instance, not a copy, so changes to it affect this collection. If
        ''' several entries share a Week, the first one wins. If none matches, Nothing is returned
        ''' and callers must check for it.
        ''' </summary>
        Public Function GetItemByWeek(ByVal _Week As String) As CWeeklyTimerSetting

            Dim objNHCell As CWeeklyTimerSetting

            For i As Integer = 0 To Me.Count - 1
                If Me(i).Week = _Week Then
                    objNHCell = Item(i)
                    Return objNHCell
                End If
            Next i

            Return Nothing
        End Function
    End Class
End Namespace
