' Keeps an ordered, typed list of CWeeklyTimerSetting objects on top of CollectionBase, which
' stores the items while the members here cast them to and from the element type. Copy and Equals
' walk the list by index and use each element's own Copy and Equals, so position matters: the same
' settings in a different order count as unequal. GetItemByWeek scans the list from the start,
' looking for a matching Week text.
Imports System.Collections
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common

Namespace AdminSetting.Permanent.Parameter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CWeeklyTimerSettingCollection
        Inherits CollectionBase

        ''' <summary>
        ''' Indexes straight into the base list, so an index outside 0 to Count - 1 throws
        ''' ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CWeeklyTimerSetting
            Get
                Return CType(List(index), CWeeklyTimerSetting)
            End Get
            Set(ByVal Value As CWeeklyTimerSetting)
                List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns the zero-based position of the new item, which is the Count before the call
        ''' because Add appends.
        ''' </summary>
        Public Function Add(ByVal value As CWeeklyTimerSetting) As Integer
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CWeeklyTimerSetting) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CWeeklyTimerSetting)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CWeeklyTimerSetting)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CWeeklyTimerSetting) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' Fills a new collection in the same order with each element's Copy, so adding or removing
        ''' items in the result leaves this list untouched.
        ''' </summary>
        Public Function Copy() As CWeeklyTimerSettingCollection
            Dim Cln As New CWeeklyTimerSettingCollection
            For i As Integer = 0 To Me.Count - 1
                Cln.Add(Me.Item(i).Copy)
            Next
            Return Cln
        End Function


        ''' <summary>
        ''' Nothing or a different Count is unequal at once. Otherwise pairs at the same index are
        ''' compared, and the first unequal pair ends the loop.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CWeeklyTimerSettingCollection) As Boolean
            If objInfo Is Nothing = True Then Return False
            If objInfo.Count <> Me.Count Then Return False

            For i As Integer = 0 To Me.Count - 1
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then Return False
            Next
            Return True
        End Function

        ''' <summary>Week(文字列)に一致するCWeeklyTimerSettingを検索する</summary>
        Public Function GetItemByWeek(ByVal _Week As String) As CWeeklyTimerSetting
            ' Returns the stored instance itself, not a copy, for the first element whose Week
            ' matches, so later duplicates are never reached. It returns Nothing when no element
            ' matches or the list is empty.
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).Week = _Week Then
                    Return CType(Me.Item(i), CWeeklyTimerSetting)
                End If
            Next
            Return Nothing

        End Function

    End Class
End Namespace
